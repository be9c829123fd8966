' Gives each column of the _Ferias entity two kinds of slot. The private MyFields class holds one
' UAUADODB.Field per column. The WhereClause class hands out one WhereParameter filter condition
' per column. A WhereClause is built with a BusinessEntity. The first read of TearOff, or of any
' column property, creates a single TearOffWhereParameter. Each column property asks that tear-off
' for its condition once and stores the result in a private _W field. No call order is needed:
' whichever property is read first creates the tear-off, and later reads reuse the tear-off and
' the stored conditions for as long as the clause lives.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Ferias
    Inherits SqlClientEntity

    Partial Private Class MyFields

        ''' <summary>
        ''' The getter and setter pass the Field through with no check, and Nothing is accepted.
        ''' A slot that was never assigned reads back as Nothing.
        ''' </summary>
        Public Property AbonoDasFaltas_fer As UAUADODB.Field
            Get
                ' Unlike the WhereClause properties below, this getter creates nothing on first
                ' read. A read never fills the slot, and only the setter changes what the slot
                ' holds.
                Return _AbonoDasFaltas_fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Each assignment overwrites the slot. If two callers set AbonoDasFaltas_fer one
                ' after the other, later reads see only the second Field.
                _AbonoDasFaltas_fer = value
            End Set
        End Property

        ''' <summary>
        ''' DobroParcial_fer has the same bare get and set as AbonoDasFaltas_fer. Its slot is
        ''' separate, so writing it leaves every other MyFields property as it was.
        ''' </summary>
        Public Property DobroParcial_fer As UAUADODB.Field
            Get
                Return _DobroParcial_fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DobroParcial_fer = value
            End Set
        End Property

        ''' <summary>
        ''' CalculoUmTerco_Fer, NumFerSemUmTerco_Fer and RemuneracaoUmTerco_Fer are three
        ''' independent slots. These accessors do not link them, so assigning one neither fills nor
        ''' clears the other two.
        ''' </summary>
        Public Property CalculoUmTerco_Fer As UAUADODB.Field
            Get
                Return _CalculoUmTerco_Fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CalculoUmTerco_Fer = value
            End Set
        End Property

        Public Property NumFerSemUmTerco_Fer As UAUADODB.Field
            Get
                Return _NumFerSemUmTerco_Fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumFerSemUmTerco_Fer = value
            End Set
        End Property

        Public Property RemuneracaoUmTerco_Fer As UAUADODB.Field
            Get
                Return _RemuneracaoUmTerco_Fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _RemuneracaoUmTerco_Fer = value
            End Set
        End Property

        ''' <summary>
        ''' BaseBrutaIRRF_Fer and the IRRF slots after it are plain storage. None of these accessors
        ''' computes or checks a value, so the code that assigns them must keep any relation between
        ''' them.
        ''' </summary>
        Public Property BaseBrutaIRRF_Fer As UAUADODB.Field
            Get
                Return _BaseBrutaIRRF_Fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _BaseBrutaIRRF_Fer = value
            End Set
        End Property

        Public Property VlrDedIRRFPensao_Fer As UAUADODB.Field
            Get
                Return _VlrDedIRRFPensao_Fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlrDedIRRFPensao_Fer = value
            End Set
        End Property

        Public Property VlrDedIRRFDependente_Fer As UAUADODB.Field
            Get
                Return _VlrDedIRRFDependente_Fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlrDedIRRFDependente_Fer = value
            End Set
        End Property

        Public Property IndicaCalculoIRRF_Fer As UAUADODB.Field
            Get
                Return _IndicaCalculoIRRF_Fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IndicaCalculoIRRF_Fer = value
            End Set
        End Property

        ''' <summary>
        ''' DataPrevistaPgto_Fer is the last slot declared here. Its matching WhereClause cache
        ''' field is _DataPrevistaPgto_Fer_W, named by the same column plus _W.
        ''' </summary>
        Public Property DataPrevistaPgto_Fer As UAUADODB.Field
            Get
                Return _DataPrevistaPgto_Fer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataPrevistaPgto_Fer = value
            End Set
        End Property
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' The WhereClause holds one reusable filter condition per column of the vacation
        ''' record. The constructor only keeps the entity, and the tear-off and each column
        ''' condition are built on first read, so a column that is never filtered allocates
        ''' nothing.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is stored as given, with no Nothing check, so a clause built with Nothing
            ' still constructs. After this line no tear-off or condition exists yet, because both
            ' are made on first read.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause and receives this clause, so every condition
        ''' handed out by the column properties comes from the same tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Only the first read builds the tear-off. Every later read returns that same
                ' instance, including the reads made by the column properties.
                If _tearOff Is Nothing Then
                    ' Passing Me ties the tear-off to this clause. Two WhereClause instances each
                    ' build their own tear-off on first use, so conditions from one clause are not
                    ' the same objects as conditions from another.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' When _tearOff is already set, this returns the same object as the previous read.
                ' A reference a caller kept from an earlier read therefore still points at the
                ' clause's current tear-off.
                Return _tearOff
            End Get
        End Property

        #Region "Where Clause"
        ''' <summary>
        ''' Every column property below follows one pattern. The first read asks the tear-off
        ''' for the condition and stores it in the matching _W field, and later reads return
        ''' that stored object. A condition set up through Empresa_Fer is therefore still in
        ''' place when Empresa_Fer is read again on the same clause.
        ''' </summary>
        Public ReadOnly Property Empresa_Fer() As WhereParameter
            Get
                ' The test is on Nothing, so if the tear-off hands back Nothing, nothing is
                ' cached and the next read asks the tear-off again.
                If Me._Empresa_Fer_W Is Nothing Then
                    ' Reading any column property forces the tear-off to exist through the
                    ' TearOff getter. Building a single condition therefore also builds the
                    ' shared tear-off.
                    Me._Empresa_Fer_W = TearOff.Empresa_Fer
                End If
                ' After the first read that stores a condition, only the Nothing test and this
                ' return run. Repeated reads cost one comparison and never reach the tear-off.
                Return Me._Empresa_Fer_W
            End Get
        End Property

        Public ReadOnly Property Obra_Fer() As WhereParameter
            Get
                If Me._Obra_Fer_W Is Nothing Then
                    ' Trace after Empresa_Fer has been read: _tearOff is already set, so TearOff
                    ' skips the New, and the existing tear-off supplies Obra_Fer, which is stored
                    ' in _Obra_Fer_W. If Obra_Fer were read first instead, the tear-off would be
                    ' created here.
                    Me._Obra_Fer_W = TearOff.Obra_Fer
                End If
                Return Me._Obra_Fer_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_Fer() As WhereParameter
            Get
                If Me._DataInicio_Fer_W Is Nothing Then
                    ' Two reads of DataInicio_Fer return one object. The first read fills
                    ' _DataInicio_Fer_W, and the second finds it set and returns it. A condition
                    ' set up after the first read is therefore what the second read returns.
                    Me._DataInicio_Fer_W = TearOff.DataInicio_Fer
                End If
                Return Me._DataInicio_Fer_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_Fer() As WhereParameter
            Get
                If Me._DataTermino_Fer_W Is Nothing Then
                    ' The caches are per column. Filling _DataInicio_Fer_W leaves
                    ' _DataTermino_Fer_W as Nothing, and only this first read fetches this
                    ' column's condition from the tear-off.
                    Me._DataTermino_Fer_W = TearOff.DataTermino_Fer
                End If
                Return Me._DataTermino_Fer_W
            End Get
        End Property

        Public ReadOnly Property Valor_Fer() As WhereParameter
            Get
                If Me._Valor_Fer_W Is Nothing Then
                    ' Valor_Fer goes through the TearOff property rather than the _tearOff field.
                    ' That guarantees the tear-off exists before its Valor_Fer member is read,
                    ' whichever column a caller touches first.
                    Me._Valor_Fer_W = TearOff.Valor_Fer
                End If
                Return Me._Valor_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValAbono_Fer() As WhereParameter
            Get
                If Me._ValAbono_Fer_W Is Nothing Then
                    ' ValAbono_Fer and ValAbonoParc_Fer have separate cache fields. Reading one
                    ' never fills the other, even though both come from the same tear-off.
                    Me._ValAbono_Fer_W = TearOff.ValAbono_Fer
                End If
                Return Me._ValAbono_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValAbonoParc_Fer() As WhereParameter
            Get
                If Me._ValAbonoParc_Fer_W Is Nothing Then
                    Me._ValAbonoParc_Fer_W = TearOff.ValAbonoParc_Fer
                End If
                Return Me._ValAbonoParc_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValIrrf_Fer() As WhereParameter
            Get
                If Me._ValIrrf_Fer_W Is Nothing Then
                    ' The stored value is whatever TearOff.ValIrrf_Fer returns at the first read.
                    ' Later reads return the cached object and do not ask the tear-off again, so
                    ' they never see a different object it might hand out.
                    Me._ValIrrf_Fer_W = TearOff.ValIrrf_Fer
                End If
                Return Me._ValIrrf_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValInss_Fer() As WhereParameter
            Get
                If Me._ValInss_Fer_W Is Nothing Then
                    ' Counted example: reading ValIrrf_Fer, then ValInss_Fer, then ValIrrf_Fer
                    ' again makes two tear-off requests in total, one per distinct column. The
                    ' third read is served from _ValIrrf_Fer_W.
                    Me._ValInss_Fer_W = TearOff.ValInss_Fer
                End If
                Return Me._ValInss_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValAdiantamento_Fer() As WhereParameter
            Get
                If Me._ValAdiantamento_Fer_W Is Nothing Then
                    Me._ValAdiantamento_Fer_W = TearOff.ValAdiantamento_Fer
                End If
                Return Me._ValAdiantamento_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValAdiantDecTer_Fer() As WhereParameter
            Get
                If Me._ValAdiantDecTer_Fer_W Is Nothing Then
                    Me._ValAdiantDecTer_Fer_W = TearOff.ValAdiantDecTer_Fer
                End If
                Return Me._ValAdiantDecTer_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValAdicional_Fer() As WhereParameter
            Get
                If Me._ValAdicional_Fer_W Is Nothing Then
                    Me._ValAdicional_Fer_W = TearOff.ValAdicional_Fer
                End If
                Return Me._ValAdicional_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValSalBase_Fer() As WhereParameter
            Get
                If Me._ValSalBase_Fer_W Is Nothing Then
                    ' This getter, like the others, never reads _entity. What it returns depends
                    ' only on the tear-off and on this property's own cache field.
                    Me._ValSalBase_Fer_W = TearOff.ValSalBase_Fer
                End If
                Return Me._ValSalBase_Fer_W
            End Get
        End Property

        Public ReadOnly Property PorcIrrf_Fer() As WhereParameter
            Get
                If Me._PorcIrrf_Fer_W Is Nothing Then
                    Me._PorcIrrf_Fer_W = TearOff.PorcIrrf_Fer
                End If
                Return Me._PorcIrrf_Fer_W
            End Get
        End Property

        Public ReadOnly Property PorcInss_Fer() As WhereParameter
            Get
                If Me._PorcInss_Fer_W Is Nothing Then
                    Me._PorcInss_Fer_W = TearOff.PorcInss_Fer
                End If
                Return Me._PorcInss_Fer_W
            End Get
        End Property

        Public ReadOnly Property QtdeDias_Fer() As WhereParameter
            Get
                If Me._QtdeDias_Fer_W Is Nothing Then
                    ' QtdeDias_Fer is its own column. QtdeDiasCol_Fer, QtdeDiasAbono_Fer,
                    ' QtdeDiasLicRemunerada_Fer and QtdeDiasNConsiderados_fer each keep a separate
                    ' cache, so a condition built here does not apply to them.
                    Me._QtdeDias_Fer_W = TearOff.QtdeDias_Fer
                End If
                Return Me._QtdeDias_Fer_W
            End Get
        End Property

        Public ReadOnly Property QtdeFaltas_Fer() As WhereParameter
            Get
                If Me._QtdeFaltas_Fer_W Is Nothing Then
                    Me._QtdeFaltas_Fer_W = TearOff.QtdeFaltas_Fer
                End If
                Return Me._QtdeFaltas_Fer_W
            End Get
        End Property

        Public ReadOnly Property FeriasDefinit_Fer() As WhereParameter
            Get
                If Me._FeriasDefinit_Fer_W Is Nothing Then
                    ' Once FeriasDefinit_Fer has been read, this clause cannot hand out a fresh,
                    ' unconfigured condition for it, because the cache is never reset here.
                    ' Building a new WhereClause is how to start over.
                    Me._FeriasDefinit_Fer_W = TearOff.FeriasDefinit_Fer
                End If
                Return Me._FeriasDefinit_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValTotalDesc_Fer() As WhereParameter
            Get
                If Me._ValTotalDesc_Fer_W Is Nothing Then
                    Me._ValTotalDesc_Fer_W = TearOff.ValTotalDesc_Fer
                End If
                Return Me._ValTotalDesc_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValAssiduidade_Fer() As WhereParameter
            Get
                If Me._ValAssiduidade_Fer_W Is Nothing Then
                    Me._ValAssiduidade_Fer_W = TearOff.ValAssiduidade_Fer
                End If
                Return Me._ValAssiduidade_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValFerDobro_Fer() As WhereParameter
            Get
                If Me._ValFerDobro_Fer_W Is Nothing Then
                    Me._ValFerDobro_Fer_W = TearOff.ValFerDobro_Fer
                End If
                Return Me._ValFerDobro_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValAbonoDobro_Fer() As WhereParameter
            Get
                If Me._ValAbonoDobro_Fer_W Is Nothing Then
                    Me._ValAbonoDobro_Fer_W = TearOff.ValAbonoDobro_Fer
                End If
                Return Me._ValAbonoDobro_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValMedias_Fer() As WhereParameter
            Get
                If Me._ValMedias_Fer_W Is Nothing Then
                    Me._ValMedias_Fer_W = TearOff.ValMedias_Fer
                End If
                Return Me._ValMedias_Fer_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasCol_Fer() As WhereParameter
            Get
                If Me._QtdeDiasCol_Fer_W Is Nothing Then
                    Me._QtdeDiasCol_Fer_W = TearOff.QtdeDiasCol_Fer
                End If
                Return Me._QtdeDiasCol_Fer_W
            End Get
        End Property

        Public ReadOnly Property MediaHoraExtra_Fer() As WhereParameter
            Get
                If Me._MediaHoraExtra_Fer_W Is Nothing Then
                    ' MediaHoraExtra_Fer and MediasHoraExtraSeparada_Fer are different properties
                    ' with different caches. Filling _MediaHoraExtra_Fer_W does not fill the
                    ' other.
                    Me._MediaHoraExtra_Fer_W = TearOff.MediaHoraExtra_Fer
                End If
                Return Me._MediaHoraExtra_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValGratificacao_Fer() As WhereParameter
            Get
                If Me._ValGratificacao_Fer_W Is Nothing Then
                    Me._ValGratificacao_Fer_W = TearOff.ValGratificacao_Fer
                End If
                Return Me._ValGratificacao_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValLicencaRemun_Fer() As WhereParameter
            Get
                If Me._ValLicencaRemun_Fer_W Is Nothing Then
                    Me._ValLicencaRemun_Fer_W = TearOff.ValLicencaRemun_Fer
                End If
                Return Me._ValLicencaRemun_Fer_W
            End Get
        End Property

        Public ReadOnly Property DataPgto_Fer() As WhereParameter
            Get
                If Me._DataPgto_Fer_W Is Nothing Then
                    Me._DataPgto_Fer_W = TearOff.DataPgto_Fer
                End If
                Return Me._DataPgto_Fer_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Fer() As WhereParameter
            Get
                If Me._UsrCad_Fer_W Is Nothing Then
                    Me._UsrCad_Fer_W = TearOff.UsrCad_Fer
                End If
                Return Me._UsrCad_Fer_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Fer() As WhereParameter
            Get
                If Me._DataCad_Fer_W Is Nothing Then
                    ' The getter changes state on its first read. Besides returning a condition it
                    ' fills _DataCad_Fer_W, and possibly _tearOff, so even a read made only to
                    ' inspect the condition changes the clause.
                    Me._DataCad_Fer_W = TearOff.DataCad_Fer
                End If
                Return Me._DataCad_Fer_W
            End Get
        End Property

        Public ReadOnly Property NumFer_Fer() As WhereParameter
            Get
                If Me._NumFer_Fer_W Is Nothing Then
                    Me._NumFer_Fer_W = TearOff.NumFer_Fer
                End If
                Return Me._NumFer_Fer_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_Fer() As WhereParameter
            Get
                If Me._NumCapRH_Fer_W Is Nothing Then
                    Me._NumCapRH_Fer_W = TearOff.NumCapRH_Fer
                End If
                Return Me._NumCapRH_Fer_W
            End Get
        End Property

        Public ReadOnly Property DataAnoAq_Fer() As WhereParameter
            Get
                If Me._DataAnoAq_Fer_W Is Nothing Then
                    Me._DataAnoAq_Fer_W = TearOff.DataAnoAq_Fer
                End If
                Return Me._DataAnoAq_Fer_W
            End Get
        End Property

        Public ReadOnly Property Coletiva_Fer() As WhereParameter
            Get
                If Me._Coletiva_Fer_W Is Nothing Then
                    ' On a fresh clause, reading Coletiva_Fer first makes two stores: _tearOff
                    ' through TearOff, then _Coletiva_Fer_W. Reading NumProc_Fer next makes one
                    ' new store, to _NumProc_Fer_W, because the tear-off already exists.
                    Me._Coletiva_Fer_W = TearOff.Coletiva_Fer
                End If
                Return Me._Coletiva_Fer_W
            End Get
        End Property

        Public ReadOnly Property NumProc_Fer() As WhereParameter
            Get
                If Me._NumProc_Fer_W Is Nothing Then
                    Me._NumProc_Fer_W = TearOff.NumProc_Fer
                End If
                Return Me._NumProc_Fer_W
            End Get
        End Property

        Public ReadOnly Property DescVerbaFixa_Fer() As WhereParameter
            Get
                If Me._DescVerbaFixa_Fer_W Is Nothing Then
                    Me._DescVerbaFixa_Fer_W = TearOff.DescVerbaFixa_Fer
                End If
                Return Me._DescVerbaFixa_Fer_W
            End Get
        End Property

        Public ReadOnly Property CalcDsrHxAdicNot_Fer() As WhereParameter
            Get
                If Me._CalcDsrHxAdicNot_Fer_W Is Nothing Then
                    Me._CalcDsrHxAdicNot_Fer_W = TearOff.CalcDsrHxAdicNot_Fer
                End If
                Return Me._CalcDsrHxAdicNot_Fer_W
            End Get
        End Property

        Public ReadOnly Property CalcSobPerAquisitivo_Fer() As WhereParameter
            Get
                If Me._CalcSobPerAquisitivo_Fer_W Is Nothing Then
                    Me._CalcSobPerAquisitivo_Fer_W = TearOff.CalcSobPerAquisitivo_Fer
                End If
                Return Me._CalcSobPerAquisitivo_Fer_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_Fer() As WhereParameter
            Get
                If Me._EmpresaProc_Fer_W Is Nothing Then
                    ' EmpresaProc_Fer and Empresa_Fer are separate properties with separate
                    ' caches. Filling _Empresa_Fer_W does not fill _EmpresaProc_Fer_W, and the
                    ' same holds for ObraProc_Fer and Obra_Fer.
                    Me._EmpresaProc_Fer_W = TearOff.EmpresaProc_Fer
                End If
                Return Me._EmpresaProc_Fer_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_Fer() As WhereParameter
            Get
                If Me._ObraProc_Fer_W Is Nothing Then
                    Me._ObraProc_Fer_W = TearOff.ObraProc_Fer
                End If
                Return Me._ObraProc_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValTribFgtsD_Fer() As WhereParameter
            Get
                If Me._ValTribFgtsD_Fer_W Is Nothing Then
                    Me._ValTribFgtsD_Fer_W = TearOff.ValTribFgtsD_Fer
                End If
                Return Me._ValTribFgtsD_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValFgtsD_Fer() As WhereParameter
            Get
                If Me._ValFgtsD_Fer_W Is Nothing Then
                    ' ValFgtsD_Fer and ValTribFgtsD_Fer each come from their own tear-off member.
                    ' A condition set on one does not constrain the other.
                    Me._ValFgtsD_Fer_W = TearOff.ValFgtsD_Fer
                End If
                Return Me._ValFgtsD_Fer_W
            End Get
        End Property

        Public ReadOnly Property LicencaRemunerada_Fer() As WhereParameter
            Get
                If Me._LicencaRemunerada_Fer_W Is Nothing Then
                    Me._LicencaRemunerada_Fer_W = TearOff.LicencaRemunerada_Fer
                End If
                Return Me._LicencaRemunerada_Fer_W
            End Get
        End Property

        Public ReadOnly Property CAP_Fer() As WhereParameter
            Get
                If Me._CAP_Fer_W Is Nothing Then
                    Me._CAP_Fer_W = TearOff.CAP_Fer
                End If
                Return Me._CAP_Fer_W
            End Get
        End Property

        Public ReadOnly Property ValTribIrrf_Fer() As WhereParameter
            Get
                If Me._ValTribIrrf_Fer_W Is Nothing Then
                    ' ValTribIrrf_Fer is cached apart from ValIrrf_Fer and PorcIrrf_Fer. Each of
                    ' the three asks the tear-off for its own member on its own first read.
                    Me._ValTribIrrf_Fer_W = TearOff.ValTribIrrf_Fer
                End If
                Return Me._ValTribIrrf_Fer_W
            End Get
        End Property

        Public ReadOnly Property AbonoAntesDepois_Fer() As WhereParameter
            Get
                If Me._AbonoAntesDepois_Fer_W Is Nothing Then
                    Me._AbonoAntesDepois_Fer_W = TearOff.AbonoAntesDepois_Fer
                End If
                Return Me._AbonoAntesDepois_Fer_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasAbono_Fer() As WhereParameter
            Get
                If Me._QtdeDiasAbono_Fer_W Is Nothing Then
                    Me._QtdeDiasAbono_Fer_W = TearOff.QtdeDiasAbono_Fer
                End If
                Return Me._QtdeDiasAbono_Fer_W
            End Get
        End Property

        Public ReadOnly Property AvosInteiroFracionado_Fer() As WhereParameter
            Get
                If Me._AvosInteiroFracionado_Fer_W Is Nothing Then
                    Me._AvosInteiroFracionado_Fer_W = TearOff.AvosInteiroFracionado_Fer
                End If
                Return Me._AvosInteiroFracionado_Fer_W
            End Get
        End Property

        Public ReadOnly Property FeriasConvencao_Fer() As WhereParameter
            Get
                If Me._FeriasConvencao_Fer_W Is Nothing Then
                    Me._FeriasConvencao_Fer_W = TearOff.FeriasConvencao_Fer
                End If
                Return Me._FeriasConvencao_Fer_W
            End Get
        End Property

        Public ReadOnly Property DataIniFerias_Fer() As WhereParameter
            Get
                If Me._DataIniFerias_Fer_W Is Nothing Then
                    ' DataIniFerias_Fer and DataFimFerias_Fer are separate from DataInicio_Fer and
                    ' DataTermino_Fer. Each of the four has its own cache, so filtering one of
                    ' these columns never sets a condition on another.
                    Me._DataIniFerias_Fer_W = TearOff.DataIniFerias_Fer
                End If
                Return Me._DataIniFerias_Fer_W
            End Get
        End Property

        Public ReadOnly Property DataFimFerias_Fer() As WhereParameter
            Get
                If Me._DataFimFerias_Fer_W Is Nothing Then
                    Me._DataFimFerias_Fer_W = TearOff.DataFimFerias_Fer
                End If
                Return Me._DataFimFerias_Fer_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_Fer() As WhereParameter
            Get
                If Me._CodCargo_Fer_W Is Nothing Then
                    Me._CodCargo_Fer_W = TearOff.CodCargo_Fer
                End If
                Return Me._CodCargo_Fer_W
            End Get
        End Property

        Public ReadOnly Property NumFunc_Fer() As WhereParameter
            Get
                If Me._NumFunc_Fer_W Is Nothing Then
                    ' NumFunc_Fer follows the same order as every column property: the Nothing
                    ' test, then the tear-off request, then the return. The tear-off is reached
                    ' only when the cache is empty.
                    Me._NumFunc_Fer_W = TearOff.NumFunc_Fer
                End If
                Return Me._NumFunc_Fer_W
            End Get
        End Property

        Public ReadOnly Property CodDep_Fer() As WhereParameter
            Get
                If Me._CodDep_Fer_W Is Nothing Then
                    Me._CodDep_Fer_W = TearOff.CodDep_Fer
                End If
                Return Me._CodDep_Fer_W
            End Get
        End Property

        Public ReadOnly Property MediasHoraExtraSeparada_Fer() As WhereParameter
            Get
                If Me._MediasHoraExtraSeparada_Fer_W Is Nothing Then
                    Me._MediasHoraExtraSeparada_Fer_W = TearOff.MediasHoraExtraSeparada_Fer
                End If
                Return Me._MediasHoraExtraSeparada_Fer_W
            End Get
        End Property

        Public ReadOnly Property Observacao_Fer() As WhereParameter
            Get
                If Me._Observacao_Fer_W Is Nothing Then
                    Me._Observacao_Fer_W = TearOff.Observacao_Fer
                End If
                Return Me._Observacao_Fer_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasLicRemunerada_Fer() As WhereParameter
            Get
                If Me._QtdeDiasLicRemunerada_Fer_W Is Nothing Then
                    ' QtdeDiasLicRemunerada_Fer is distinct from LicencaRemunerada_Fer and
                    ' ValLicencaRemun_Fer. Each keeps its own _W field, filled on its own first
                    ' read.
                    Me._QtdeDiasLicRemunerada_Fer_W = TearOff.QtdeDiasLicRemunerada_Fer
                End If
                Return Me._QtdeDiasLicRemunerada_Fer_W
            End Get
        End Property

        ''' <summary>
        ''' The lowercase _fer suffix has no effect on lookup, since Visual Basic resolves names
        ''' without regard to case.
        ''' </summary>
        Public ReadOnly Property QtdeDiasNConsiderados_fer() As WhereParameter
            Get
                If Me._QtdeDiasNConsiderados_fer_W Is Nothing Then
                    ' The value cached here comes from the tear-off's QtdeDiasNConsiderados_fer
                    ' member. The clause adds nothing to it before storing and returning it.
                    Me._QtdeDiasNConsiderados_fer_W = TearOff.QtdeDiasNConsiderados_fer
                End If
                Return Me._QtdeDiasNConsiderados_fer_W
            End Get
        End Property

        ''' <summary>
        ''' This cache is separate from the MyFields property of the same name. One holds a
        ''' filter condition for the column, the other holds the record's Field.
        ''' </summary>
        Public ReadOnly Property AbonoDasFaltas_fer() As WhereParameter
            Get
                If Me._AbonoDasFaltas_fer_W Is Nothing Then
                    Me._AbonoDasFaltas_fer_W = TearOff.AbonoDasFaltas_fer
                End If
                ' Whatever the first read stored is returned here unchanged. Callers of this
                ' property and of AbonoDasFaltas_fer on MyFields get different kinds of object,
                ' because this one is typed WhereParameter.
                Return Me._AbonoDasFaltas_fer_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing here means the column's condition has not been requested yet. No code in
        ''' this class sets these fields back to Nothing, so a cached condition lasts as long as
        ''' the WhereClause instance.
        ''' </summary>
        Private _Empresa_Fer_W As WhereParameter = Nothing
        ''' <summary>
        ''' In this code, each _W field is written only by the column property of the same name. So
        ''' the value in a field always came from the one tear-off member matching that column.
        ''' </summary>
        Private _Obra_Fer_W As WhereParameter = Nothing
        Private _DataInicio_Fer_W As WhereParameter = Nothing
        Private _DataTermino_Fer_W As WhereParameter = Nothing
        Private _Valor_Fer_W As WhereParameter = Nothing
        Private _ValAbono_Fer_W As WhereParameter = Nothing
        Private _ValAbonoParc_Fer_W As WhereParameter = Nothing
        Private _ValIrrf_Fer_W As WhereParameter = Nothing
        Private _ValInss_Fer_W As WhereParameter = Nothing
        Private _ValAdiantamento_Fer_W As WhereParameter = Nothing
        Private _ValAdiantDecTer_Fer_W As WhereParameter = Nothing
        Private _ValAdicional_Fer_W As WhereParameter = Nothing
        Private _ValSalBase_Fer_W As WhereParameter = Nothing
        Private _PorcIrrf_Fer_W As WhereParameter = Nothing
        Private _PorcInss_Fer_W As WhereParameter = Nothing
        Private _QtdeDias_Fer_W As WhereParameter = Nothing
        Private _QtdeFaltas_Fer_W As WhereParameter = Nothing
        Private _FeriasDefinit_Fer_W As WhereParameter = Nothing
        Private _ValTotalDesc_Fer_W As WhereParameter = Nothing
        Private _ValAssiduidade_Fer_W As WhereParameter = Nothing
        Private _ValFerDobro_Fer_W As WhereParameter = Nothing
        Private _ValAbonoDobro_Fer_W As WhereParameter = Nothing
        Private _ValMedias_Fer_W As WhereParameter = Nothing
        Private _QtdeDiasCol_Fer_W As WhereParameter = Nothing
        Private _MediaHoraExtra_Fer_W As WhereParameter = Nothing
        Private _ValGratificacao_Fer_W As WhereParameter = Nothing
        Private _ValLicencaRemun_Fer_W As WhereParameter = Nothing
        Private _DataPgto_Fer_W As WhereParameter = Nothing
        Private _UsrCad_Fer_W As WhereParameter = Nothing
        Private _DataCad_Fer_W As WhereParameter = Nothing
        Private _NumFer_Fer_W As WhereParameter = Nothing
        Private _NumCapRH_Fer_W As WhereParameter = Nothing
        Private _DataAnoAq_Fer_W As WhereParameter = Nothing
        Private _Coletiva_Fer_W As WhereParameter = Nothing
        Private _NumProc_Fer_W As WhereParameter = Nothing
        Private _DescVerbaFixa_Fer_W As WhereParameter = Nothing
        Private _CalcDsrHxAdicNot_Fer_W As WhereParameter = Nothing
        Private _CalcSobPerAquisitivo_Fer_W As WhereParameter = Nothing
        Private _EmpresaProc_Fer_W As WhereParameter = Nothing
        Private _ObraProc_Fer_W As WhereParameter = Nothing
        Private _ValTribFgtsD_Fer_W As WhereParameter = Nothing
        Private _ValFgtsD_Fer_W As WhereParameter = Nothing
        Private _LicencaRemunerada_Fer_W As WhereParameter = Nothing
        Private _CAP_Fer_W As WhereParameter = Nothing
        Private _ValTribIrrf_Fer_W As WhereParameter = Nothing
        Private _AbonoAntesDepois_Fer_W As WhereParameter = Nothing
        Private _QtdeDiasAbono_Fer_W As WhereParameter = Nothing
        Private _AvosInteiroFracionado_Fer_W As WhereParameter = Nothing
        Private _FeriasConvencao_Fer_W As WhereParameter = Nothing
        Private _DataIniFerias_Fer_W As WhereParameter = Nothing
        Private _DataFimFerias_Fer_W As WhereParameter = Nothing
        Private _CodCargo_Fer_W As WhereParameter = Nothing
        Private _NumFunc_Fer_W As WhereParameter = Nothing
        Private _CodDep_Fer_W As WhereParameter = Nothing
        Private _MediasHoraExtraSeparada_Fer_W As WhereParameter = Nothing
        Private _Observacao_Fer_W As WhereParameter = Nothing
        Private _QtdeDiasLicRemunerada_Fer_W As WhereParameter = Nothing
        Private _QtdeDiasNConsiderados_fer_W As WhereParameter = Nothing
        Private _AbonoDasFaltas_fer_W As WhereParameter = Nothing
        ''' <summary>
        ''' _DobroParcial_fer_W and the eight fields after it follow the same naming as the MyFields
        ''' properties of this file: the column name plus _W.
        ''' </summary>
        Private _DobroParcial_fer_W As WhereParameter = Nothing
        Private _CalculoUmTerco_Fer_W As WhereParameter = Nothing
        Private _NumFerSemUmTerco_Fer_W As WhereParameter = Nothing
        Private _RemuneracaoUmTerco_Fer_W As WhereParameter = Nothing
        Private _BaseBrutaIRRF_Fer_W As WhereParameter = Nothing
        Private _VlrDedIRRFPensao_Fer_W As WhereParameter = Nothing
        Private _VlrDedIRRFDependente_Fer_W As WhereParameter = Nothing
        Private _IndicaCalculoIRRF_Fer_W As WhereParameter = Nothing
        ''' <summary>
        ''' Every _W field starts as Nothing through its initializer. Field initializers run before
        ''' the constructor body stores the entity, so all caches are empty when construction
        ''' finishes.
        ''' </summary>
        Private _DataPrevistaPgto_Fer_W As WhereParameter = Nothing
#End Region

        ''' <summary>
        ''' This is set only by the TearOff getter and stays Nothing until that first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' This is set once in the constructor, and nothing in this class replaces it.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
End Class
