' Gives the entity's nested WhereClause one read-only WhereParameter property per _vhist column,
' each backed by its own field. A property asks TearOff for the column's parameter on its first
' read, keeps that object, and returns the same object on every later read. Any condition a caller
' puts on the returned parameter therefore stays on one object instead of being lost between
' reads. The properties share no state: each touches only its own field and the TearOff member of
' the same name. No call order is needed, and a column whose property is never read never has its
' TearOff member touched.
Partial Public MustInherit Class _VendaHist
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

        ''' <summary>
        ''' Every property in this class follows one pattern. The first read fetches the
        ''' column's WhereParameter from the TearOff member with the same name and keeps it in a
        ''' backing field. Later reads return that kept instance, so a value or operator set
        ''' through one read is still there on the next read of the same property.
        ''' </summary>
        Public ReadOnly Property Multa_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The Is Nothing test is the only sign that the parameter has not been fetched
                ' yet. If TearOff hands back Nothing, the field stays empty, and every later
                ' read asks TearOff again and can also return Nothing.
                If _Multa_vhist_W Is Nothing Then
                    ' The result is stored before it is returned. From here on, every read of
                    ' this property on this WhereClause, from any caller, gets this same
                    ' object.
                    _Multa_vhist_W = TearOff.Multa_vhist
                End If
                ' Returning the field rather than calling TearOff each time means TearOff is
                ' asked at most once per column, as long as its first answer is not Nothing.
                Return _Multa_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' This uses the same cached pattern as Multa_vhist. Reading this property touches only
        ''' its own backing field and TearOff.CarenciaAtraso_vhist, so no other column's
        ''' parameter is fetched by it.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The field tested here, the field assigned below and the field returned must
                ' all be the same one. If they differed, the cache would never fill and each
                ' read would call TearOff again.
                If _CarenciaAtraso_vhist_W Is Nothing Then
                    ' The object stored here is whatever TearOff.CarenciaAtraso_vhist returns at
                    ' the moment of the first read. Once the field holds an object, a later change
                    ' in what TearOff would return is not seen through this property.
                    _CarenciaAtraso_vhist_W = TearOff.CarenciaAtraso_vhist
                End If
                ' Trace: the first read finds the field empty, stores object P and returns P. The
                ' second read skips the assignment and returns P again. Two reads cost one TearOff
                ' call.
                Return _CarenciaAtraso_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' RetroagirIdx_vhist is independent of the properties before it. Reading it leaves their
        ''' fields untouched, so the properties can be read in any order without changing what each
        ''' returns.
        ''' </summary>
        Public ReadOnly Property RetroagirIdx_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The test looks only at whether the field is set, not at the parameter's
                ' contents. A parameter that already carries a value or operator is returned as it
                ' is and is never fetched again.
                If _RetroagirIdx_vhist_W Is Nothing Then
                    _RetroagirIdx_vhist_W = TearOff.RetroagirIdx_vhist
                End If
                ' WhereParameter must be a reference type, since it is compared with Is Nothing. A
                ' caller that keeps this result and changes it later is changing the same object
                ' that every later read of this property returns.
                Return _RetroagirIdx_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Being ReadOnly, this property offers no way to put a different parameter into
        ''' _DataBaseResiduo_vhist_W. A caller can only change the object it hands out.
        ''' </summary>
        Public ReadOnly Property DataBaseResiduo_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataBaseResiduo_vhist_W Is Nothing Then
                    ' If this line named another column's TearOff member, DataBaseResiduo_vhist
                    ' would silently hand out that column's parameter. The TearOff member must
                    ' match the property name exactly.
                    _DataBaseResiduo_vhist_W = TearOff.DataBaseResiduo_vhist
                End If
                Return _DataBaseResiduo_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' JurContrato_vhist follows the same fetch-once pattern. Its parameter is separate from
        ''' Contrato_vhist's, so a condition set on one does not appear on the other.
        ''' </summary>
        Public ReadOnly Property JurContrato_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _JurContrato_vhist_W Is Nothing Then
                    _JurContrato_vhist_W = TearOff.JurContrato_vhist
                End If
                ' Returning the field, not a fresh TearOff result, means two callers reading
                ' JurContrato_vhist get one shared object. A condition set by the first caller is
                ' visible to the second.
                Return _JurContrato_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' GerarResiduo_vhist and DataBaseResiduo_vhist share part of their names but use separate
        ''' fields and separate TearOff members. Nothing here links them.
        ''' </summary>
        Public ReadOnly Property GerarResiduo_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _GerarResiduo_vhist_W Is Nothing Then
                    ' This assignment runs at most once for as long as TearOff returns an object.
                    ' Example: ten reads of GerarResiduo_vhist make one TearOff call, and the
                    ' other nine return the stored parameter.
                    _GerarResiduo_vhist_W = TearOff.GerarResiduo_vhist
                End If
                Return _GerarResiduo_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ReajusteAnual_vhist has no setter, so reading it is the only way the cache fills. Until
        ''' the first read, _ReajusteAnual_vhist_W stays Nothing.
        ''' </summary>
        Public ReadOnly Property ReajusteAnual_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ReajusteAnual_vhist_W Is Nothing Then
                    _ReajusteAnual_vhist_W = TearOff.ReajusteAnual_vhist
                End If
                ' The object returned here is the one later reads return too. A caller that wants
                ' two different conditions on this column cannot get a second parameter from this
                ' property.
                Return _ReajusteAnual_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' CorrecaoProRata_vhist is one of several Correcao properties. Each has its own field and
        ''' its own TearOff member, so none of them is filled when another is read.
        ''' </summary>
        Public ReadOnly Property CorrecaoProRata_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CorrecaoProRata_vhist_W Is Nothing Then
                    ' Only TearOff.CorrecaoProRata_vhist is consulted here. No other member or
                    ' argument affects which parameter this property caches.
                    _CorrecaoProRata_vhist_W = TearOff.CorrecaoProRata_vhist
                End If
                Return _CorrecaoProRata_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' CorrecaoAtr_vhist and CorrecaoAtrasoPerson_vhist are distinct properties with distinct
        ''' fields. Setting a condition through one leaves the other's parameter as it was.
        ''' </summary>
        Public ReadOnly Property CorrecaoAtr_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CorrecaoAtr_vhist_W Is Nothing Then
                    _CorrecaoAtr_vhist_W = TearOff.CorrecaoAtr_vhist
                End If
                Return _CorrecaoAtr_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' AniversarioContr_vhist fetches lazily like the rest. A WhereClause on which it is never
        ''' read never calls TearOff.AniversarioContr_vhist.
        ''' </summary>
        Public ReadOnly Property AniversarioContr_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AniversarioContr_vhist_W Is Nothing Then
                    _AniversarioContr_vhist_W = TearOff.AniversarioContr_vhist
                End If
                Return _AniversarioContr_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' PlanoIndexador_vhist returns the same parameter object for the life of its cached field.
        ''' Two reads compared by reference give the same instance once the first read has stored a
        ''' non-Nothing result.
        ''' </summary>
        Public ReadOnly Property PlanoIndexador_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PlanoIndexador_vhist_W Is Nothing Then
                    _PlanoIndexador_vhist_W = TearOff.PlanoIndexador_vhist
                End If
                ' If TearOff.PlanoIndexador_vhist returned Nothing, this returns Nothing too. A
                ' caller that uses the result straight away would then be using Nothing, which is
                ' why the field stays empty and the next read asks TearOff again.
                Return _PlanoIndexador_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtrasoCorrecao_vhist starts with the same text as CarenciaAtraso_vhist but is a
        ''' separate column. Copying its test, assignment or return from the shorter property would
        ''' tie both names to one parameter.
        ''' </summary>
        Public ReadOnly Property CarenciaAtrasoCorrecao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CarenciaAtrasoCorrecao_vhist_W Is Nothing Then
                    ' This line and the If test above must use _CarenciaAtrasoCorrecao_vhist_W.
                    ' Pointing either one at _CarenciaAtraso_vhist_W would return the other
                    ' column's cached parameter.
                    _CarenciaAtrasoCorrecao_vhist_W = TearOff.CarenciaAtrasoCorrecao_vhist
                End If
                Return _CarenciaAtrasoCorrecao_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' AntecipaCorrecao_vhist is separate from AnteciparCorrecaoProxPer_vhist further down.
        ''' Each caches only its own TearOff member.
        ''' </summary>
        Public ReadOnly Property AntecipaCorrecao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AntecipaCorrecao_vhist_W Is Nothing Then
                    _AntecipaCorrecao_vhist_W = TearOff.AntecipaCorrecao_vhist
                End If
                Return _AntecipaCorrecao_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' CobrarJurosRecPosChave_vhist does nothing beyond the fetch-and-keep. Any check of what
        ''' may be set on the column happens in WhereParameter, not here.
        ''' </summary>
        Public ReadOnly Property CobrarJurosRecPosChave_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CobrarJurosRecPosChave_vhist_W Is Nothing Then
                    _CobrarJurosRecPosChave_vhist_W = TearOff.CobrarJurosRecPosChave_vhist
                End If
                Return _CobrarJurosRecPosChave_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' DataMnt_vhist returns a parameter object, not a date. The property itself neither reads
        ''' nor converts any date value.
        ''' </summary>
        Public ReadOnly Property DataMnt_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataMnt_vhist_W Is Nothing Then
                    _DataMnt_vhist_W = TearOff.DataMnt_vhist
                End If
                Return _DataMnt_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ObraFiscal_vhist reads TearOff only when its own field is empty. No other property's
        ''' state is checked first.
        ''' </summary>
        Public ReadOnly Property ObraFiscal_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ObraFiscal_vhist_W Is Nothing Then
                    _ObraFiscal_vhist_W = TearOff.ObraFiscal_vhist
                End If
                Return _ObraFiscal_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' MultaFracionada_vhist and Multa_vhist have separate fields. A condition placed on the
        ''' parameter from one is not seen through the other.
        ''' </summary>
        Public ReadOnly Property MultaFracionada_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _MultaFracionada_vhist_W Is Nothing Then
                    _MultaFracionada_vhist_W = TearOff.MultaFracionada_vhist
                End If
                Return _MultaFracionada_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' AntecipaJurosLinear_vhist keeps whatever TearOff first returns. Later reads get that
        ''' object even if TearOff would now return another one.
        ''' </summary>
        Public ReadOnly Property AntecipaJurosLinear_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AntecipaJurosLinear_vhist_W Is Nothing Then
                    _AntecipaJurosLinear_vhist_W = TearOff.AntecipaJurosLinear_vhist
                End If
                Return _AntecipaJurosLinear_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' PeriodoMesReajuste_vhist is distinct from PeriodoMesJuros_vhist. Each has its own field,
        ''' so reading one neither fills nor resets the other.
        ''' </summary>
        Public ReadOnly Property PeriodoMesReajuste_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PeriodoMesReajuste_vhist_W Is Nothing Then
                    _PeriodoMesReajuste_vhist_W = TearOff.PeriodoMesReajuste_vhist
                End If
                Return _PeriodoMesReajuste_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Contrato_vhist is cached like every other column. A condition set on it stays in
        ''' place for later reads from this WhereClause until that parameter object itself is
        ''' changed.
        ''' </summary>
        Public ReadOnly Property Contrato_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Contrato_vhist_W Is Nothing Then
                    ' Contrato_vhist, JurContrato_vhist, ContratoCEF_vhist, DataIniContrato_vhist
                    ' and DataFimContrato_vhist each read a different TearOff member. Matching
                    ' names do not share a parameter.
                    _Contrato_vhist_W = TearOff.Contrato_vhist
                End If
                Return _Contrato_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Vendedor_vhist caches on first read. Reading Cliente_vhist next does not touch
        ''' _Vendedor_vhist_W.
        ''' </summary>
        Public ReadOnly Property Vendedor_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Vendedor_vhist_W Is Nothing Then
                    _Vendedor_vhist_W = TearOff.Vendedor_vhist
                End If
                Return _Vendedor_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Cliente_vhist is fetched once and kept. Example: read, set a condition, read again, and
        ''' the second result still carries that condition because it is the same object.
        ''' </summary>
        Public ReadOnly Property Cliente_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Cliente_vhist_W Is Nothing Then
                    _Cliente_vhist_W = TearOff.Cliente_vhist
                End If
                Return _Cliente_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ValorTot_vhist hands out the parameter as stored. It performs no arithmetic and does not
        ''' combine with the other Val properties.
        ''' </summary>
        Public ReadOnly Property ValorTot_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValorTot_vhist_W Is Nothing Then
                    _ValorTot_vhist_W = TearOff.ValorTot_vhist
                End If
                Return _ValorTot_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ValDesconto_vhist is one of three discount-named properties, together with
        ''' ValDescontoImposto_vhist and ValDescontoReneg_vhist. Each has its own parameter object.
        ''' </summary>
        Public ReadOnly Property ValDesconto_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValDesconto_vhist_W Is Nothing Then
                    _ValDesconto_vhist_W = TearOff.ValDesconto_vhist
                End If
                Return _ValDesconto_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' UsrCadVen_vhist and UsrStatus_vhist follow the same pattern with separate fields. A
        ''' condition on one leaves the other untouched.
        ''' </summary>
        Public ReadOnly Property UsrCadVen_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrCadVen_vhist_W Is Nothing Then
                    _UsrCadVen_vhist_W = TearOff.UsrCadVen_vhist
                End If
                Return _UsrCadVen_vhist_W
            End Get
        End Property

        Public ReadOnly Property UsrStatus_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrStatus_vhist_W Is Nothing Then
                    _UsrStatus_vhist_W = TearOff.UsrStatus_vhist
                End If
                Return _UsrStatus_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' IntExt_vhist is named as it stands. Its getter does only the same empty test, fetch and
        ''' return as every other property here.
        ''' </summary>
        Public ReadOnly Property IntExt_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _IntExt_vhist_W Is Nothing Then
                    _IntExt_vhist_W = TearOff.IntExt_vhist
                End If
                Return _IntExt_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' As with all date columns here, this property only hands out the parameter object.
        ''' Whatever value type or range the filter accepts is decided by WhereParameter, not by
        ''' this getter.
        ''' </summary>
        Public ReadOnly Property DataVen_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataVen_vhist_W Is Nothing Then
                    _DataVen_vhist_W = TearOff.DataVen_vhist
                End If
                Return _DataVen_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' StatusVen_vhist, StatusEscritura_vhist and StatusCobranca_vhist each keep their own
        ''' parameter. Setting one status column's condition does not constrain the others.
        ''' </summary>
        Public ReadOnly Property StatusVen_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _StatusVen_vhist_W Is Nothing Then
                    _StatusVen_vhist_W = TearOff.StatusVen_vhist
                End If
                Return _StatusVen_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ValAcrescimo_vhist is separate from ValAcrescimoReneg_vhist. Each caches its own TearOff
        ''' member.
        ''' </summary>
        Public ReadOnly Property ValAcrescimo_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValAcrescimo_vhist_W Is Nothing Then
                    _ValAcrescimo_vhist_W = TearOff.ValAcrescimo_vhist
                End If
                Return _ValAcrescimo_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Adiantamento_vhist calls TearOff only while _Adiantamento_vhist_W is Nothing, so a
        ''' successful first read ends all further TearOff calls for this property.
        ''' </summary>
        Public ReadOnly Property Adiantamento_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Adiantamento_vhist_W Is Nothing Then
                    _Adiantamento_vhist_W = TearOff.Adiantamento_vhist
                End If
                Return _Adiantamento_vhist_W
            End Get
        End Property

        Public ReadOnly Property StatusEscritura_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _StatusEscritura_vhist_W Is Nothing Then
                    _StatusEscritura_vhist_W = TearOff.StatusEscritura_vhist
                End If
                Return _StatusEscritura_vhist_W
            End Get
        End Property

        Public ReadOnly Property StatusCobranca_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _StatusCobranca_vhist_W Is Nothing Then
                    _StatusCobranca_vhist_W = TearOff.StatusCobranca_vhist
                End If
                Return _StatusCobranca_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ValCorretagem_vhist and ValLiberarCorretor_vhist are independent parameters. Their
        ''' getters share no field and read different TearOff members.
        ''' </summary>
        Public ReadOnly Property ValCorretagem_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCorretagem_vhist_W Is Nothing Then
                    _ValCorretagem_vhist_W = TearOff.ValCorretagem_vhist
                End If
                Return _ValCorretagem_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValLiberarCorretor_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValLiberarCorretor_vhist_W Is Nothing Then
                    _ValLiberarCorretor_vhist_W = TearOff.ValLiberarCorretor_vhist
                End If
                Return _ValLiberarCorretor_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Anexos_vhist returns a WhereParameter like every other property. The property does not
        ''' look at any attachment data itself.
        ''' </summary>
        Public ReadOnly Property Anexos_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Anexos_vhist_W Is Nothing Then
                    _Anexos_vhist_W = TearOff.Anexos_vhist
                End If
                Return _Anexos_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' DataCessao_vhist, DataAssinaturaCessao_vhist and the two Cessao provisao properties each
        ''' have separate fields. Only the member named here is read.
        ''' </summary>
        Public ReadOnly Property DataCessao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCessao_vhist_W Is Nothing Then
                    _DataCessao_vhist_W = TearOff.DataCessao_vhist
                End If
                Return _DataCessao_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' DataCancel_vhist is fetched lazily. A WhereClause used only for other columns never asks
        ''' TearOff for this one.
        ''' </summary>
        Public ReadOnly Property DataCancel_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCancel_vhist_W Is Nothing Then
                    _DataCancel_vhist_W = TearOff.DataCancel_vhist
                End If
                Return _DataCancel_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' CodDvg_vhist and NumFin_vhist are named as they stand and add nothing beyond the shared
        ''' fetch-once behaviour.
        ''' </summary>
        Public ReadOnly Property CodDvg_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodDvg_vhist_W Is Nothing Then
                    _CodDvg_vhist_W = TearOff.CodDvg_vhist
                End If
                Return _CodDvg_vhist_W
            End Get
        End Property

        Public ReadOnly Property NumFin_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumFin_vhist_W Is Nothing Then
                    _NumFin_vhist_W = TearOff.NumFin_vhist
                End If
                Return _NumFin_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' CobrarTaxaBol_vhist returns its cached parameter. Reading it repeatedly is cheap after
        ''' the first successful fetch.
        ''' </summary>
        Public ReadOnly Property CobrarTaxaBol_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CobrarTaxaBol_vhist_W Is Nothing Then
                    _CobrarTaxaBol_vhist_W = TearOff.CobrarTaxaBol_vhist
                End If
                Return _CobrarTaxaBol_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' DataCadVen_vhist and DataVen_vhist are separate columns with separate fields, even
        ''' though both names contain Ven.
        ''' </summary>
        Public ReadOnly Property DataCadVen_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCadVen_vhist_W Is Nothing Then
                    _DataCadVen_vhist_W = TearOff.DataCadVen_vhist
                End If
                Return _DataCadVen_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' AlmoxCentral_vhist keeps to the same field and TearOff member naming as the rest, with
        ''' the _W suffix marking the backing field.
        ''' </summary>
        Public ReadOnly Property AlmoxCentral_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AlmoxCentral_vhist_W Is Nothing Then
                    _AlmoxCentral_vhist_W = TearOff.AlmoxCentral_vhist
                End If
                Return _AlmoxCentral_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' TipoVenda_vhist is cached independently of StatusVen_vhist and the other sale-named
        ''' properties.
        ''' </summary>
        Public ReadOnly Property TipoVenda_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoVenda_vhist_W Is Nothing Then
                    _TipoVenda_vhist_W = TearOff.TipoVenda_vhist
                End If
                Return _TipoVenda_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' DiaRepasse_vhist returns a parameter object. Whatever day value it is later given is
        ''' checked by WhereParameter, if at all, not by this getter.
        ''' </summary>
        Public ReadOnly Property DiaRepasse_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DiaRepasse_vhist_W Is Nothing Then
                    _DiaRepasse_vhist_W = TearOff.DiaRepasse_vhist
                End If
                Return _DiaRepasse_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ValProvisaoCurto_vhist and ValProvisaoLongo_vhist form a pair, and
        ''' CapProvisaoCurto_vhist and CapProvisaoLongo_vhist another. Each of the four holds its
        ''' own parameter.
        ''' </summary>
        Public ReadOnly Property ValProvisaoCurto_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValProvisaoCurto_vhist_W Is Nothing Then
                    _ValProvisaoCurto_vhist_W = TearOff.ValProvisaoCurto_vhist
                End If
                Return _ValProvisaoCurto_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongo_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValProvisaoLongo_vhist_W Is Nothing Then
                    _ValProvisaoLongo_vhist_W = TearOff.ValProvisaoLongo_vhist
                End If
                Return _ValProvisaoLongo_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' CapProvisaoCurto_vhist reads TearOff.CapProvisaoCurto_vhist only, not the ValProvisao
        ''' member with the similar name.
        ''' </summary>
        Public ReadOnly Property CapProvisaoCurto_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CapProvisaoCurto_vhist_W Is Nothing Then
                    _CapProvisaoCurto_vhist_W = TearOff.CapProvisaoCurto_vhist
                End If
                Return _CapProvisaoCurto_vhist_W
            End Get
        End Property

        Public ReadOnly Property CapProvisaoLongo_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CapProvisaoLongo_vhist_W Is Nothing Then
                    _CapProvisaoLongo_vhist_W = TearOff.CapProvisaoLongo_vhist
                End If
                Return _CapProvisaoLongo_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' DataIniContrato_vhist and DataFimContrato_vhist are two separate parameters. A condition
        ''' set on one puts nothing on the other, so bounding both needs each property read and set.
        ''' </summary>
        Public ReadOnly Property DataIniContrato_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataIniContrato_vhist_W Is Nothing Then
                    _DataIniContrato_vhist_W = TearOff.DataIniContrato_vhist
                End If
                Return _DataIniContrato_vhist_W
            End Get
        End Property

        Public ReadOnly Property DataFimContrato_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataFimContrato_vhist_W Is Nothing Then
                    _DataFimContrato_vhist_W = TearOff.DataFimContrato_vhist
                End If
                Return _DataFimContrato_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' TipoFianca_vhist, the three Txt Fianca properties, DataFianca_vhist and ValFianca_vhist
        ''' each cache a distinct TearOff member.
        ''' </summary>
        Public ReadOnly Property TipoFianca_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoFianca_vhist_W Is Nothing Then
                    _TipoFianca_vhist_W = TearOff.TipoFianca_vhist
                End If
                Return _TipoFianca_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Txt1Fianca_vhist, Txt2Fianca_vhist and Txt3Fianca_vhist differ only by digit. Each must
        ''' name its own field and member, or two of them would share one parameter.
        ''' </summary>
        Public ReadOnly Property Txt1Fianca_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Txt1Fianca_vhist_W Is Nothing Then
                    _Txt1Fianca_vhist_W = TearOff.Txt1Fianca_vhist
                End If
                Return _Txt1Fianca_vhist_W
            End Get
        End Property

        Public ReadOnly Property Txt2Fianca_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Txt2Fianca_vhist_W Is Nothing Then
                    _Txt2Fianca_vhist_W = TearOff.Txt2Fianca_vhist
                End If
                Return _Txt2Fianca_vhist_W
            End Get
        End Property

        Public ReadOnly Property Txt3Fianca_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Txt3Fianca_vhist_W Is Nothing Then
                    _Txt3Fianca_vhist_W = TearOff.Txt3Fianca_vhist
                End If
                Return _Txt3Fianca_vhist_W
            End Get
        End Property

        Public ReadOnly Property DataFianca_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataFianca_vhist_W Is Nothing Then
                    _DataFianca_vhist_W = TearOff.DataFianca_vhist
                End If
                Return _DataFianca_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValFianca_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValFianca_vhist_W Is Nothing Then
                    _ValFianca_vhist_W = TearOff.ValFianca_vhist
                End If
                Return _ValFianca_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' NomeSegIncendio_vhist begins the four SegIncendio properties. Each is fetched only when
        ''' it is itself read.
        ''' </summary>
        Public ReadOnly Property NomeSegIncendio_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NomeSegIncendio_vhist_W Is Nothing Then
                    _NomeSegIncendio_vhist_W = TearOff.NomeSegIncendio_vhist
                End If
                Return _NomeSegIncendio_vhist_W
            End Get
        End Property

        Public ReadOnly Property ApoliceSegIncendio_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ApoliceSegIncendio_vhist_W Is Nothing Then
                    _ApoliceSegIncendio_vhist_W = TearOff.ApoliceSegIncendio_vhist
                End If
                Return _ApoliceSegIncendio_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValSegIncendio_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValSegIncendio_vhist_W Is Nothing Then
                    _ValSegIncendio_vhist_W = TearOff.ValSegIncendio_vhist
                End If
                Return _ValSegIncendio_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' DataVencSegIncendio_vhist keeps the first parameter TearOff gives it, the same as the
        ''' other three SegIncendio properties.
        ''' </summary>
        Public ReadOnly Property DataVencSegIncendio_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataVencSegIncendio_vhist_W Is Nothing Then
                    _DataVencSegIncendio_vhist_W = TearOff.DataVencSegIncendio_vhist
                End If
                Return _DataVencSegIncendio_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ValDescontoImposto_vhist is independent of ValDesconto_vhist. Reading either one does
        ''' not fill the other's field.
        ''' </summary>
        Public ReadOnly Property ValDescontoImposto_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValDescontoImposto_vhist_W Is Nothing Then
                    _ValDescontoImposto_vhist_W = TearOff.ValDescontoImposto_vhist
                End If
                Return _ValDescontoImposto_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' DataAprovacao_vhist and UsrAprovacao_vhist are separate parameters, cached one per
        ''' property.
        ''' </summary>
        Public ReadOnly Property DataAprovacao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataAprovacao_vhist_W Is Nothing Then
                    _DataAprovacao_vhist_W = TearOff.DataAprovacao_vhist
                End If
                Return _DataAprovacao_vhist_W
            End Get
        End Property

        Public ReadOnly Property UsrAprovacao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrAprovacao_vhist_W Is Nothing Then
                    _UsrAprovacao_vhist_W = TearOff.UsrAprovacao_vhist
                End If
                Return _UsrAprovacao_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' HistLanc_vhist is the first of four HistLanc properties. Each reads the TearOff member
        ''' that matches its full name, not just the shared prefix.
        ''' </summary>
        Public ReadOnly Property HistLanc_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _HistLanc_vhist_W Is Nothing Then
                    _HistLanc_vhist_W = TearOff.HistLanc_vhist
                End If
                Return _HistLanc_vhist_W
            End Get
        End Property

        Public ReadOnly Property HistLancRec_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _HistLancRec_vhist_W Is Nothing Then
                    _HistLancRec_vhist_W = TearOff.HistLancRec_vhist
                End If
                Return _HistLancRec_vhist_W
            End Get
        End Property

        Public ReadOnly Property HistLancJurosCorrecao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _HistLancJurosCorrecao_vhist_W Is Nothing Then
                    _HistLancJurosCorrecao_vhist_W = TearOff.HistLancJurosCorrecao_vhist
                End If
                Return _HistLancJurosCorrecao_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ZerarCorrecaoNegativa_vhist hands out the parameter only. It does not zero or alter any
        ''' value itself.
        ''' </summary>
        Public ReadOnly Property ZerarCorrecaoNegativa_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ZerarCorrecaoNegativa_vhist_W Is Nothing Then
                    _ZerarCorrecaoNegativa_vhist_W = TearOff.ZerarCorrecaoNegativa_vhist
                End If
                Return _ZerarCorrecaoNegativa_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' JuroAtrasoMensal_vhist and JurosAnual_vhist are separate columns with separate cached
        ''' parameters.
        ''' </summary>
        Public ReadOnly Property JuroAtrasoMensal_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _JuroAtrasoMensal_vhist_W Is Nothing Then
                    _JuroAtrasoMensal_vhist_W = TearOff.JuroAtrasoMensal_vhist
                End If
                Return _JuroAtrasoMensal_vhist_W
            End Get
        End Property

        Public ReadOnly Property CorrecaoCrescente_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CorrecaoCrescente_vhist_W Is Nothing Then
                    _CorrecaoCrescente_vhist_W = TearOff.CorrecaoCrescente_vhist
                End If
                Return _CorrecaoCrescente_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' SPEDPisCofins_vhist is named as it stands. Its getter is the shared empty test, fetch
        ''' and return.
        ''' </summary>
        Public ReadOnly Property SPEDPisCofins_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _SPEDPisCofins_vhist_W Is Nothing Then
                    _SPEDPisCofins_vhist_W = TearOff.SPEDPisCofins_vhist
                End If
                Return _SPEDPisCofins_vhist_W
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtrasoPerson_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CorrecaoAtrasoPerson_vhist_W Is Nothing Then
                    _CorrecaoAtrasoPerson_vhist_W = TearOff.CorrecaoAtrasoPerson_vhist
                End If
                Return _CorrecaoAtrasoPerson_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ContratoCEF_vhist is distinct from Contrato_vhist. Setting a condition on one leaves the
        ''' other's parameter unchanged.
        ''' </summary>
        Public ReadOnly Property ContratoCEF_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ContratoCEF_vhist_W Is Nothing Then
                    _ContratoCEF_vhist_W = TearOff.ContratoCEF_vhist
                End If
                Return _ContratoCEF_vhist_W
            End Get
        End Property

        Public ReadOnly Property Atividade_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Atividade_vhist_W Is Nothing Then
                    _Atividade_vhist_W = TearOff.Atividade_vhist
                End If
                Return _Atividade_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' The Baixa and Cessao provisao properties add four more ValProvisao columns and two more
        ''' CapProvisao columns. Each has its own field, separate from the base Curto and Longo
        ''' pairs.
        ''' </summary>
        Public ReadOnly Property ValProvisaoCurtoBaixa_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValProvisaoCurtoBaixa_vhist_W Is Nothing Then
                    _ValProvisaoCurtoBaixa_vhist_W = TearOff.ValProvisaoCurtoBaixa_vhist
                End If
                Return _ValProvisaoCurtoBaixa_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoBaixa_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValProvisaoLongoBaixa_vhist_W Is Nothing Then
                    _ValProvisaoLongoBaixa_vhist_W = TearOff.ValProvisaoLongoBaixa_vhist
                End If
                Return _ValProvisaoLongoBaixa_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurtoCessao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValProvisaoCurtoCessao_vhist_W Is Nothing Then
                    _ValProvisaoCurtoCessao_vhist_W = TearOff.ValProvisaoCurtoCessao_vhist
                End If
                Return _ValProvisaoCurtoCessao_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoCessao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValProvisaoLongoCessao_vhist_W Is Nothing Then
                    _ValProvisaoLongoCessao_vhist_W = TearOff.ValProvisaoLongoCessao_vhist
                End If
                Return _ValProvisaoLongoCessao_vhist_W
            End Get
        End Property

        Public ReadOnly Property CapProvisaoCurtoBaixa_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CapProvisaoCurtoBaixa_vhist_W Is Nothing Then
                    _CapProvisaoCurtoBaixa_vhist_W = TearOff.CapProvisaoCurtoBaixa_vhist
                End If
                Return _CapProvisaoCurtoBaixa_vhist_W
            End Get
        End Property

        Public ReadOnly Property CapProvisaoLongoBaixa_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CapProvisaoLongoBaixa_vhist_W Is Nothing Then
                    _CapProvisaoLongoBaixa_vhist_W = TearOff.CapProvisaoLongoBaixa_vhist
                End If
                Return _CapProvisaoLongoBaixa_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' HistLancBaixaProvisao_vhist is separate from HistLanc_vhist. It reads only its own
        ''' TearOff member.
        ''' </summary>
        Public ReadOnly Property HistLancBaixaProvisao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _HistLancBaixaProvisao_vhist_W Is Nothing Then
                    _HistLancBaixaProvisao_vhist_W = TearOff.HistLancBaixaProvisao_vhist
                End If
                Return _HistLancBaixaProvisao_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Validador_vhist only returns a parameter. It runs no validation of its own.
        ''' </summary>
        Public ReadOnly Property Validador_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Validador_vhist_W Is Nothing Then
                    _Validador_vhist_W = TearOff.Validador_vhist
                End If
                Return _Validador_vhist_W
            End Get
        End Property

        Public ReadOnly Property JurosAnual_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _JurosAnual_vhist_W Is Nothing Then
                    _JurosAnual_vhist_W = TearOff.JurosAnual_vhist
                End If
                Return _JurosAnual_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' PeriodoMesJuros_vhist is fetched once. It does not share state with
        ''' PeriodoMesReajuste_vhist.
        ''' </summary>
        Public ReadOnly Property PeriodoMesJuros_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PeriodoMesJuros_vhist_W Is Nothing Then
                    _PeriodoMesJuros_vhist_W = TearOff.PeriodoMesJuros_vhist
                End If
                Return _PeriodoMesJuros_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValPrestServico_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPrestServico_vhist_W Is Nothing Then
                    _ValPrestServico_vhist_W = TearOff.ValPrestServico_vhist
                End If
                Return _ValPrestServico_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' AnteciparCorrecaoProxPer_vhist is a different member from AntecipaCorrecao_vhist,
        ''' despite the similar spelling.
        ''' </summary>
        Public ReadOnly Property AnteciparCorrecaoProxPer_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AnteciparCorrecaoProxPer_vhist_W Is Nothing Then
                    _AnteciparCorrecaoProxPer_vhist_W = TearOff.AnteciparCorrecaoProxPer_vhist
                End If
                Return _AnteciparCorrecaoProxPer_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ValDescontoReneg_vhist, ValAcrescimoReneg_vhist and ValRenegociado_vhist each keep their
        ''' own parameter, fetched when first read.
        ''' </summary>
        Public ReadOnly Property ValDescontoReneg_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValDescontoReneg_vhist_W Is Nothing Then
                    _ValDescontoReneg_vhist_W = TearOff.ValDescontoReneg_vhist
                End If
                Return _ValDescontoReneg_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValAcrescimoReneg_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValAcrescimoReneg_vhist_W Is Nothing Then
                    _ValAcrescimoReneg_vhist_W = TearOff.ValAcrescimoReneg_vhist
                End If
                Return _ValAcrescimoReneg_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValRenegociado_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValRenegociado_vhist_W Is Nothing Then
                    _ValRenegociado_vhist_W = TearOff.ValRenegociado_vhist
                End If
                Return _ValRenegociado_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' PendenteValidarAlcada_vhist follows the same pattern. It does not check any pending
        ''' state itself.
        ''' </summary>
        Public ReadOnly Property PendenteValidarAlcada_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PendenteValidarAlcada_vhist_W Is Nothing Then
                    _PendenteValidarAlcada_vhist_W = TearOff.PendenteValidarAlcada_vhist
                End If
                Return _PendenteValidarAlcada_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' RET_vhist is named as it stands and follows the same pattern: the first read caches
        ''' TearOff.RET_vhist in _RET_vhist_W and later reads return that instance.
        ''' </summary>
        Public ReadOnly Property RET_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _RET_vhist_W Is Nothing Then
                    _RET_vhist_W = TearOff.RET_vhist
                End If
                ' Once _RET_vhist_W holds an object, this returns it without calling TearOff, the
                ' same as the properties above.
                Return _RET_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' NumRet_vhist and NumCsf_vhist are independent. Reading one leaves the other's field
        ''' Nothing until it is read.
        ''' </summary>
        Public ReadOnly Property NumRet_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumRet_vhist_W Is Nothing Then
                    _NumRet_vhist_W = TearOff.NumRet_vhist
                End If
                Return _NumRet_vhist_W
            End Get
        End Property

        Public ReadOnly Property NumCsf_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCsf_vhist_W Is Nothing Then
                    _NumCsf_vhist_W = TearOff.NumCsf_vhist
                End If
                Return _NumCsf_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' UtilizarDescUltimaParc_vhist caches on first read. Later reads return that object.
        ''' </summary>
        Public ReadOnly Property UtilizarDescUltimaParc_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UtilizarDescUltimaParc_vhist_W Is Nothing Then
                    _UtilizarDescUltimaParc_vhist_W = TearOff.UtilizarDescUltimaParc_vhist
                End If
                Return _UtilizarDescUltimaParc_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last property in the clause. A new column added here needs its own
        ''' backing field and its own TearOff member of the same name for the pattern to hold.
        ''' </summary>
        Public ReadOnly Property DataAssinaturaCessao_vhist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataAssinaturaCessao_vhist_W Is Nothing Then
                    _DataAssinaturaCessao_vhist_W = TearOff.DataAssinaturaCessao_vhist
                End If
                ' Like the other properties, this returns Nothing only when
                ' TearOff.DataAssinaturaCessao_vhist has returned Nothing. In that case the next
                ' read tries TearOff again.
                Return _DataAssinaturaCessao_vhist_W
            End Get
        End Property

    End Class
#End Region	' Where Clause

End Class
