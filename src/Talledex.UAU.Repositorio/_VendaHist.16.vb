' Gives the sales-history entity a nested AggregateClause that exposes one AggregateParameter per
' column, each created on demand and then reused. A column getter first checks its own backing
' field. When that field is Nothing, the getter reads the matching member of the TearOff property
' and stores the result. TearOff builds a single TearOffAggregateParameter around the clause on
' first use, so within one clause the tear-off always exists before any column field is filled.
' The tear-off and each field change from Nothing to a value at most once, and two clauses never
' share cache fields or a tear-off.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity

#Region "Class AggregateClause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' AggregateClause hands out one AggregateParameter per sales-history column and caches
        ''' each one, so repeated reads of a column property give back the same object for the life
        ''' of this clause. It keeps the entity it belongs to and builds its tear-off only when a
        ''' column is first asked for, not here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Storing the reference is all the constructor does. The entity is not checked for
            ' Nothing and is not handed to the tear-off, which is built later from the clause
            ' itself. Every cache field keeps its Nothing initializer, so a freshly built clause
            ' has fetched no column.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' TearOff is the single source of column parameters for this clause. It is built on first
        ''' read and then kept, so every column property below draws from the same
        ''' TearOffAggregateParameter instance.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                ' Nothing in _tearOff means "not built yet". The field is never cleared in this
                ' class, so after the first read the same tear-off is always returned.
                If _tearOff Is Nothing Then
                    ' The tear-off is given this clause (Me), not the entity, so each
                    ' AggregateClause gets its own tear-off tied to itself.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                ' Returning the stored field is what makes the tear-off shared. For example,
                ' reading Obra_vhist and then Cliente_vhist on a new clause constructs one
                ' TearOffAggregateParameter and reads two of its members, rather than building two
                ' tear-offs.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every column property below follows this pattern. On first read it asks TearOff for the
        ''' column's parameter and stores it in the matching _&lt;column&gt;_W field. Later reads
        ''' return that stored instance without going back to TearOff.
        ''' </summary>
        Public ReadOnly Property Empresa_vhist() As AggregateParameter
            Get
                ' Nothing is the only "not fetched" marker. If TearOff ever yields Nothing for a
                ' column, nothing is cached, and each later read asks TearOff again.
                If _Empresa_vhist_W Is Nothing Then
                    ' Reading TearOff here also creates the tear-off if this is the first column
                    ' touched on this clause.
                    _Empresa_vhist_W = TearOff.Empresa_vhist
                End If
                ' Callers always receive the cached instance once it exists. Two reads of
                ' Empresa_vhist on the same clause return the same object, not two separate
                ' parameters.
                Return _Empresa_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy, cached pattern as Empresa_vhist. The property name, the TearOff member and
        ''' the backing field must all carry the same column name, or the property will hand back
        ''' another column's parameter.
        ''' </summary>
        Public ReadOnly Property Obra_vhist() As AggregateParameter
            Get
                ' Each getter tests only its own field, so having fetched Empresa_vhist does not
                ' mark Obra_vhist as fetched. The first read of Obra_vhist still goes through
                ' TearOff, though it finds the tear-off already built.
                If _Obra_vhist_W Is Nothing Then
                    ' The field is assigned before the return, so the reference handed back on
                    ' this first read is the very one every later read returns.
                    _Obra_vhist_W = TearOff.Obra_vhist
                End If
                Return _Obra_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Read order across columns is free. Whichever getter runs first on a clause triggers
        ''' construction of the tear-off, and this getter then reads its member from that same
        ''' instance whether it runs first or last.
        ''' </summary>
        Public ReadOnly Property NumVend_vhist() As AggregateParameter
            Get
                If _NumVend_vhist_W Is Nothing Then
                    ' On a new clause this line does two things in order: it builds the tear-off
                    ' through the TearOff getter, then reads its NumVend_vhist member. Once the
                    ' tear-off exists, only the member read remains.
                    _NumVend_vhist_W = TearOff.NumVend_vhist
                End If
                Return _NumVend_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Num_vhist and NumVend_vhist differ only in the middle of the name but are separate
        ''' columns with separate fields. Pointing this getter at _NumVend_vhist_W by mistake would
        ''' make the two properties return one parameter and would leave _Num_vhist_W never filled.
        ''' </summary>
        Public ReadOnly Property Num_vhist() As AggregateParameter
            Get
                If _Num_vhist_W Is Nothing Then
                    _Num_vhist_W = TearOff.Num_vhist
                End If
                Return _Num_vhist_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_vhist() As AggregateParameter
            Get
                ' The Nothing test is the whole cache check, with no separate flag or counter.
                ' Assigning Nothing to this field would simply make the next read fetch from
                ' TearOff again.
                If _UsrCad_vhist_W Is Nothing Then
                    _UsrCad_vhist_W = TearOff.UsrCad_vhist
                End If
                Return _UsrCad_vhist_W
            End Get
        End Property

        Public ReadOnly Property DataCad_vhist() As AggregateParameter
            Get
                If _DataCad_vhist_W Is Nothing Then
                    _DataCad_vhist_W = TearOff.DataCad_vhist
                End If
                Return _DataCad_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Trace on a new clause: the first read of TipoMnt_vhist finds _TipoMnt_vhist_W Nothing,
        ''' the TearOff getter finds _tearOff Nothing and builds it, and the member value is stored
        ''' and returned. A second read finds the field set and returns straight away, touching
        ''' neither TearOff nor _tearOff.
        ''' </summary>
        Public ReadOnly Property TipoMnt_vhist() As AggregateParameter
            Get
                If _TipoMnt_vhist_W Is Nothing Then
                    _TipoMnt_vhist_W = TearOff.TipoMnt_vhist
                End If
                Return _TipoMnt_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' NumNovaVend_vhist, NumVend_vhist and Num_vhist are three columns with three fields. Each
        ''' is fetched from TearOff once, on its own first read, and filling one leaves the other
        ''' two Nothing.
        ''' </summary>
        Public ReadOnly Property NumNovaVend_vhist() As AggregateParameter
            Get
                If _NumNovaVend_vhist_W Is Nothing Then
                    _NumNovaVend_vhist_W = TearOff.NumNovaVend_vhist
                End If
                Return _NumNovaVend_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Juros_vhist and Multa_vhist are separate columns, each with its own cached parameter.
        ''' Reading one never fills the other's field.
        ''' </summary>
        Public ReadOnly Property Juros_vhist() As AggregateParameter
            Get
                If _Juros_vhist_W Is Nothing Then
                    _Juros_vhist_W = TearOff.Juros_vhist
                End If
                Return _Juros_vhist_W
            End Get
        End Property

        Public ReadOnly Property Multa_vhist() As AggregateParameter
            Get
                If _Multa_vhist_W Is Nothing Then
                    _Multa_vhist_W = TearOff.Multa_vhist
                End If
                Return _Multa_vhist_W
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_vhist() As AggregateParameter
            Get
                If _CarenciaAtraso_vhist_W Is Nothing Then
                    _CarenciaAtraso_vhist_W = TearOff.CarenciaAtraso_vhist
                End If
                Return _CarenciaAtraso_vhist_W
            End Get
        End Property

        Public ReadOnly Property RetroagirIdx_vhist() As AggregateParameter
            Get
                If _RetroagirIdx_vhist_W Is Nothing Then
                    _RetroagirIdx_vhist_W = TearOff.RetroagirIdx_vhist
                End If
                Return _RetroagirIdx_vhist_W
            End Get
        End Property

        Public ReadOnly Property DataBaseResiduo_vhist() As AggregateParameter
            Get
                If _DataBaseResiduo_vhist_W Is Nothing Then
                    _DataBaseResiduo_vhist_W = TearOff.DataBaseResiduo_vhist
                End If
                Return _DataBaseResiduo_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' JurContrato_vhist is its own column, not an alias of Juros_vhist. Its getter tests and
        ''' fills only _JurContrato_vhist_W.
        ''' </summary>
        Public ReadOnly Property JurContrato_vhist() As AggregateParameter
            Get
                If _JurContrato_vhist_W Is Nothing Then
                    _JurContrato_vhist_W = TearOff.JurContrato_vhist
                End If
                Return _JurContrato_vhist_W
            End Get
        End Property

        Public ReadOnly Property GerarResiduo_vhist() As AggregateParameter
            Get
                If _GerarResiduo_vhist_W Is Nothing Then
                    _GerarResiduo_vhist_W = TearOff.GerarResiduo_vhist
                End If
                Return _GerarResiduo_vhist_W
            End Get
        End Property

        Public ReadOnly Property ReajusteAnual_vhist() As AggregateParameter
            Get
                If _ReajusteAnual_vhist_W Is Nothing Then
                    _ReajusteAnual_vhist_W = TearOff.ReajusteAnual_vhist
                End If
                Return _ReajusteAnual_vhist_W
            End Get
        End Property

        Public ReadOnly Property CorrecaoProRata_vhist() As AggregateParameter
            Get
                If _CorrecaoProRata_vhist_W Is Nothing Then
                    _CorrecaoProRata_vhist_W = TearOff.CorrecaoProRata_vhist
                End If
                Return _CorrecaoProRata_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' CorrecaoAtr_vhist, CorrecaoProRata_vhist and CarenciaAtrasoCorrecao_vhist each keep
        ''' their own field. The exact spelling on both sides of this assignment decides which
        ''' column's parameter is cached.
        ''' </summary>
        Public ReadOnly Property CorrecaoAtr_vhist() As AggregateParameter
            Get
                If _CorrecaoAtr_vhist_W Is Nothing Then
                    _CorrecaoAtr_vhist_W = TearOff.CorrecaoAtr_vhist
                End If
                Return _CorrecaoAtr_vhist_W
            End Get
        End Property

        Public ReadOnly Property AniversarioContr_vhist() As AggregateParameter
            Get
                If _AniversarioContr_vhist_W Is Nothing Then
                    _AniversarioContr_vhist_W = TearOff.AniversarioContr_vhist
                End If
                Return _AniversarioContr_vhist_W
            End Get
        End Property

        Public ReadOnly Property PlanoIndexador_vhist() As AggregateParameter
            Get
                If _PlanoIndexador_vhist_W Is Nothing Then
                    _PlanoIndexador_vhist_W = TearOff.PlanoIndexador_vhist
                End If
                Return _PlanoIndexador_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtrasoCorrecao_vhist has its own field, distinct from CarenciaAtraso_vhist. The
        ''' two names share a prefix, but the fields are not shared.
        ''' </summary>
        Public ReadOnly Property CarenciaAtrasoCorrecao_vhist() As AggregateParameter
            Get
                If _CarenciaAtrasoCorrecao_vhist_W Is Nothing Then
                    _CarenciaAtrasoCorrecao_vhist_W = TearOff.CarenciaAtrasoCorrecao_vhist
                End If
                Return _CarenciaAtrasoCorrecao_vhist_W
            End Get
        End Property

        Public ReadOnly Property AntecipaCorrecao_vhist() As AggregateParameter
            Get
                If _AntecipaCorrecao_vhist_W Is Nothing Then
                    _AntecipaCorrecao_vhist_W = TearOff.AntecipaCorrecao_vhist
                End If
                Return _AntecipaCorrecao_vhist_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosRecPosChave_vhist() As AggregateParameter
            Get
                If _CobrarJurosRecPosChave_vhist_W Is Nothing Then
                    _CobrarJurosRecPosChave_vhist_W = TearOff.CobrarJurosRecPosChave_vhist
                End If
                Return _CobrarJurosRecPosChave_vhist_W
            End Get
        End Property

        Public ReadOnly Property DataMnt_vhist() As AggregateParameter
            Get
                If _DataMnt_vhist_W Is Nothing Then
                    _DataMnt_vhist_W = TearOff.DataMnt_vhist
                End If
                Return _DataMnt_vhist_W
            End Get
        End Property

        Public ReadOnly Property ObraFiscal_vhist() As AggregateParameter
            Get
                ' ObraFiscal_vhist caches separately from Obra_vhist, so reading both on one
                ' clause yields two distinct references, each stable from then on.
                If _ObraFiscal_vhist_W Is Nothing Then
                    _ObraFiscal_vhist_W = TearOff.ObraFiscal_vhist
                End If
                Return _ObraFiscal_vhist_W
            End Get
        End Property

        Public ReadOnly Property MultaFracionada_vhist() As AggregateParameter
            Get
                If _MultaFracionada_vhist_W Is Nothing Then
                    _MultaFracionada_vhist_W = TearOff.MultaFracionada_vhist
                End If
                Return _MultaFracionada_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' AntecipaJurosLinear_vhist and AntecipaCorrecao_vhist share the Antecipa prefix only.
        ''' Each getter reads a different TearOff member into a different field.
        ''' </summary>
        Public ReadOnly Property AntecipaJurosLinear_vhist() As AggregateParameter
            Get
                If _AntecipaJurosLinear_vhist_W Is Nothing Then
                    _AntecipaJurosLinear_vhist_W = TearOff.AntecipaJurosLinear_vhist
                End If
                Return _AntecipaJurosLinear_vhist_W
            End Get
        End Property

        Public ReadOnly Property PeriodoMesReajuste_vhist() As AggregateParameter
            Get
                If _PeriodoMesReajuste_vhist_W Is Nothing Then
                    _PeriodoMesReajuste_vhist_W = TearOff.PeriodoMesReajuste_vhist
                End If
                Return _PeriodoMesReajuste_vhist_W
            End Get
        End Property

        Public ReadOnly Property Contrato_vhist() As AggregateParameter
            Get
                ' Contrato_vhist is read into _Contrato_vhist_W alone. The ContratoCEF,
                ' DataIniContrato and DataFimContrato fields declared further down are not touched
                ' by this getter.
                If _Contrato_vhist_W Is Nothing Then
                    _Contrato_vhist_W = TearOff.Contrato_vhist
                End If
                Return _Contrato_vhist_W
            End Get
        End Property

        Public ReadOnly Property Vendedor_vhist() As AggregateParameter
            Get
                ' Vendedor_vhist and Cliente_vhist are fetched independently. On a clause where
                ' Vendedor_vhist is read first, this is the call that builds the tear-off, and a
                ' later Cliente_vhist read only reads a member.
                If _Vendedor_vhist_W Is Nothing Then
                    _Vendedor_vhist_W = TearOff.Vendedor_vhist
                End If
                Return _Vendedor_vhist_W
            End Get
        End Property

        Public ReadOnly Property Cliente_vhist() As AggregateParameter
            Get
                If _Cliente_vhist_W Is Nothing Then
                    _Cliente_vhist_W = TearOff.Cliente_vhist
                End If
                Return _Cliente_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValorTot_vhist() As AggregateParameter
            Get
                ' ValorTot_vhist, ValDesconto_vhist and ValAcrescimo_vhist are three value columns
                ' with three caches. One getter's result never depends on whether another has run.
                If _ValorTot_vhist_W Is Nothing Then
                    _ValorTot_vhist_W = TearOff.ValorTot_vhist
                End If
                Return _ValorTot_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValDesconto_vhist() As AggregateParameter
            Get
                If _ValDesconto_vhist_W Is Nothing Then
                    _ValDesconto_vhist_W = TearOff.ValDesconto_vhist
                End If
                Return _ValDesconto_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' UsrCadVen_vhist is a separate column from UsrCad_vhist, and DataCadVen_vhist is separate
        ''' from DataCad_vhist. Each pair keeps its own cache field.
        ''' </summary>
        Public ReadOnly Property UsrCadVen_vhist() As AggregateParameter
            Get
                If _UsrCadVen_vhist_W Is Nothing Then
                    _UsrCadVen_vhist_W = TearOff.UsrCadVen_vhist
                End If
                Return _UsrCadVen_vhist_W
            End Get
        End Property

        Public ReadOnly Property UsrStatus_vhist() As AggregateParameter
            Get
                If _UsrStatus_vhist_W Is Nothing Then
                    _UsrStatus_vhist_W = TearOff.UsrStatus_vhist
                End If
                Return _UsrStatus_vhist_W
            End Get
        End Property

        Public ReadOnly Property IntExt_vhist() As AggregateParameter
            Get
                If _IntExt_vhist_W Is Nothing Then
                    _IntExt_vhist_W = TearOff.IntExt_vhist
                End If
                Return _IntExt_vhist_W
            End Get
        End Property

        Public ReadOnly Property DataVen_vhist() As AggregateParameter
            Get
                If _DataVen_vhist_W Is Nothing Then
                    _DataVen_vhist_W = TearOff.DataVen_vhist
                End If
                Return _DataVen_vhist_W
            End Get
        End Property

        Public ReadOnly Property StatusVen_vhist() As AggregateParameter
            Get
                ' StatusVen_vhist, StatusEscritura_vhist, StatusCobranca_vhist and UsrStatus_vhist
                ' each hold their own parameter. Reading one status column does not fetch the
                ' others.
                If _StatusVen_vhist_W Is Nothing Then
                    _StatusVen_vhist_W = TearOff.StatusVen_vhist
                End If
                Return _StatusVen_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_vhist() As AggregateParameter
            Get
                If _ValAcrescimo_vhist_W Is Nothing Then
                    _ValAcrescimo_vhist_W = TearOff.ValAcrescimo_vhist
                End If
                Return _ValAcrescimo_vhist_W
            End Get
        End Property

        Public ReadOnly Property Adiantamento_vhist() As AggregateParameter
            Get
                If _Adiantamento_vhist_W Is Nothing Then
                    _Adiantamento_vhist_W = TearOff.Adiantamento_vhist
                End If
                Return _Adiantamento_vhist_W
            End Get
        End Property

        Public ReadOnly Property StatusEscritura_vhist() As AggregateParameter
            Get
                If _StatusEscritura_vhist_W Is Nothing Then
                    _StatusEscritura_vhist_W = TearOff.StatusEscritura_vhist
                End If
                Return _StatusEscritura_vhist_W
            End Get
        End Property

        Public ReadOnly Property StatusCobranca_vhist() As AggregateParameter
            Get
                If _StatusCobranca_vhist_W Is Nothing Then
                    _StatusCobranca_vhist_W = TearOff.StatusCobranca_vhist
                End If
                Return _StatusCobranca_vhist_W
            End Get
        End Property

        Public ReadOnly Property ValCorretagem_vhist() As AggregateParameter
            Get
                If _ValCorretagem_vhist_W Is Nothing Then
                    _ValCorretagem_vhist_W = TearOff.ValCorretagem_vhist
                End If
                Return _ValCorretagem_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' ValLiberarCorretor_vhist and ValCorretagem_vhist are separate fields. Both reads reuse
        ''' the one tear-off but store into different slots.
        ''' </summary>
        Public ReadOnly Property ValLiberarCorretor_vhist() As AggregateParameter
            Get
                If _ValLiberarCorretor_vhist_W Is Nothing Then
                    _ValLiberarCorretor_vhist_W = TearOff.ValLiberarCorretor_vhist
                End If
                Return _ValLiberarCorretor_vhist_W
            End Get
        End Property

        Public ReadOnly Property Anexos_vhist() As AggregateParameter
            Get
                ' Anexos_vhist follows the same single-fetch rule. On a clause that has already
                ' built its tear-off, the first read costs one member access, and every read after
                ' that costs only the Nothing test.
                If _Anexos_vhist_W Is Nothing Then
                    _Anexos_vhist_W = TearOff.Anexos_vhist
                End If
                Return _Anexos_vhist_W
            End Get
        End Property

        Public ReadOnly Property DataCessao_vhist() As AggregateParameter
            Get
                If _DataCessao_vhist_W Is Nothing Then
                    _DataCessao_vhist_W = TearOff.DataCessao_vhist
                End If
                Return _DataCessao_vhist_W
            End Get
        End Property

        Public ReadOnly Property DataCancel_vhist() As AggregateParameter
            Get
                ' DataCancel_vhist, DataCessao_vhist and DataVen_vhist follow the same rule: a
                ' date column's parameter is fetched once per clause and then returned unchanged
                ' for that clause's lifetime.
                If _DataCancel_vhist_W Is Nothing Then
                    _DataCancel_vhist_W = TearOff.DataCancel_vhist
                End If
                Return _DataCancel_vhist_W
            End Get
        End Property

        Public ReadOnly Property CodDvg_vhist() As AggregateParameter
            Get
                If _CodDvg_vhist_W Is Nothing Then
                    _CodDvg_vhist_W = TearOff.CodDvg_vhist
                End If
                Return _CodDvg_vhist_W
            End Get
        End Property

        Public ReadOnly Property NumFin_vhist() As AggregateParameter
            Get
                If _NumFin_vhist_W Is Nothing Then
                    _NumFin_vhist_W = TearOff.NumFin_vhist
                End If
                Return _NumFin_vhist_W
            End Get
        End Property

        Public ReadOnly Property CobrarTaxaBol_vhist() As AggregateParameter
            Get
                If _CobrarTaxaBol_vhist_W Is Nothing Then
                    ' CobrarTaxaBol_vhist and CobrarJurosRecPosChave_vhist share the Cobrar prefix
                    ' only, and each stores into its own field.
                    _CobrarTaxaBol_vhist_W = TearOff.CobrarTaxaBol_vhist
                End If
                Return _CobrarTaxaBol_vhist_W
            End Get
        End Property

        Public ReadOnly Property DataCadVen_vhist() As AggregateParameter
            Get
                If _DataCadVen_vhist_W Is Nothing Then
                    _DataCadVen_vhist_W = TearOff.DataCadVen_vhist
                End If
                Return _DataCadVen_vhist_W
            End Get
        End Property

        Public ReadOnly Property AlmoxCentral_vhist() As AggregateParameter
            Get
                If _AlmoxCentral_vhist_W Is Nothing Then
                    _AlmoxCentral_vhist_W = TearOff.AlmoxCentral_vhist
                End If
                Return _AlmoxCentral_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' TipoVenda_vhist is the last of the 53 column getters. Reading all 53 once on a new
        ''' clause builds one tear-off and fills 53 fields, and reading them all again makes no
        ''' further TearOff access.
        ''' </summary>
        Public ReadOnly Property TipoVenda_vhist() As AggregateParameter
            Get
                If _TipoVenda_vhist_W Is Nothing Then
                    _TipoVenda_vhist_W = TearOff.TipoVenda_vhist
                End If
                Return _TipoVenda_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' The backing fields start as Nothing, which the getters read as "not fetched yet". Naming
        ''' rule: the field _X_W backs property X, and X reads TearOff.X. To add a column, add all
        ''' three with the same X.
        ''' </summary>
        Private _Empresa_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The explicit = Nothing matches what Visual Basic gives a reference-type field anyway, so
        ''' removing the initializers would not change the getters' first-read behavior.
        ''' </summary>
        Private _Obra_vhist_W As AggregateParameter = Nothing
        Private _NumVend_vhist_W As AggregateParameter = Nothing
        Private _Num_vhist_W As AggregateParameter = Nothing
        Private _UsrCad_vhist_W As AggregateParameter = Nothing
        Private _DataCad_vhist_W As AggregateParameter = Nothing
        Private _TipoMnt_vhist_W As AggregateParameter = Nothing
        Private _NumNovaVend_vhist_W As AggregateParameter = Nothing
        Private _Juros_vhist_W As AggregateParameter = Nothing
        Private _Multa_vhist_W As AggregateParameter = Nothing
        Private _CarenciaAtraso_vhist_W As AggregateParameter = Nothing
        Private _RetroagirIdx_vhist_W As AggregateParameter = Nothing
        Private _DataBaseResiduo_vhist_W As AggregateParameter = Nothing
        Private _JurContrato_vhist_W As AggregateParameter = Nothing
        Private _GerarResiduo_vhist_W As AggregateParameter = Nothing
        Private _ReajusteAnual_vhist_W As AggregateParameter = Nothing
        Private _CorrecaoProRata_vhist_W As AggregateParameter = Nothing
        Private _CorrecaoAtr_vhist_W As AggregateParameter = Nothing
        Private _AniversarioContr_vhist_W As AggregateParameter = Nothing
        Private _PlanoIndexador_vhist_W As AggregateParameter = Nothing
        Private _CarenciaAtrasoCorrecao_vhist_W As AggregateParameter = Nothing
        Private _AntecipaCorrecao_vhist_W As AggregateParameter = Nothing
        Private _CobrarJurosRecPosChave_vhist_W As AggregateParameter = Nothing
        Private _DataMnt_vhist_W As AggregateParameter = Nothing
        Private _ObraFiscal_vhist_W As AggregateParameter = Nothing
        Private _MultaFracionada_vhist_W As AggregateParameter = Nothing
        Private _AntecipaJurosLinear_vhist_W As AggregateParameter = Nothing
        Private _PeriodoMesReajuste_vhist_W As AggregateParameter = Nothing
        Private _Contrato_vhist_W As AggregateParameter = Nothing
        Private _Vendedor_vhist_W As AggregateParameter = Nothing
        Private _Cliente_vhist_W As AggregateParameter = Nothing
        Private _ValorTot_vhist_W As AggregateParameter = Nothing
        Private _ValDesconto_vhist_W As AggregateParameter = Nothing
        Private _UsrCadVen_vhist_W As AggregateParameter = Nothing
        Private _UsrStatus_vhist_W As AggregateParameter = Nothing
        Private _IntExt_vhist_W As AggregateParameter = Nothing
        Private _DataVen_vhist_W As AggregateParameter = Nothing
        Private _StatusVen_vhist_W As AggregateParameter = Nothing
        Private _ValAcrescimo_vhist_W As AggregateParameter = Nothing
        Private _Adiantamento_vhist_W As AggregateParameter = Nothing
        Private _StatusEscritura_vhist_W As AggregateParameter = Nothing
        Private _StatusCobranca_vhist_W As AggregateParameter = Nothing
        Private _ValCorretagem_vhist_W As AggregateParameter = Nothing
        Private _ValLiberarCorretor_vhist_W As AggregateParameter = Nothing
        Private _Anexos_vhist_W As AggregateParameter = Nothing
        Private _DataCessao_vhist_W As AggregateParameter = Nothing
        Private _DataCancel_vhist_W As AggregateParameter = Nothing
        Private _CodDvg_vhist_W As AggregateParameter = Nothing
        Private _NumFin_vhist_W As AggregateParameter = Nothing
        Private _CobrarTaxaBol_vhist_W As AggregateParameter = Nothing
        Private _DataCadVen_vhist_W As AggregateParameter = Nothing
        Private _AlmoxCentral_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' With this field, each of the 53 column getters above has its own backing field, paired
        ''' one to one by name and listed in the same order as the getters. Declaration order itself
        ''' has no effect on behavior.
        ''' </summary>
        Private _TipoVenda_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The fields from here down follow the same _X_W naming and the same Nothing-until-fetched
        ''' start as those above.
        ''' </summary>
        Private _DiaRepasse_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' ValProvisaoCurto and ValProvisaoLongo are declared as separate fields, as are
        ''' CapProvisaoCurto and CapProvisaoLongo. Each of the four starts Nothing on its own and
        ''' shares no storage with the others.
        ''' </summary>
        Private _ValProvisaoCurto_vhist_W As AggregateParameter = Nothing
        Private _ValProvisaoLongo_vhist_W As AggregateParameter = Nothing
        Private _CapProvisaoCurto_vhist_W As AggregateParameter = Nothing
        Private _CapProvisaoLongo_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' DataIniContrato and DataFimContrato are two fields. Despite the shared word in their
        ''' names, they are also distinct from _Contrato_vhist_W and _ContratoCEF_vhist_W.
        ''' </summary>
        Private _DataIniContrato_vhist_W As AggregateParameter = Nothing
        Private _DataFimContrato_vhist_W As AggregateParameter = Nothing
        Private _TipoFianca_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The three Txt Fianca fields are numbered 1 to 3, but they are independent fields, not
        ''' slots of an array. Each must be declared, and matched by name, on its own.
        ''' </summary>
        Private _Txt1Fianca_vhist_W As AggregateParameter = Nothing
        Private _Txt2Fianca_vhist_W As AggregateParameter = Nothing
        Private _Txt3Fianca_vhist_W As AggregateParameter = Nothing
        Private _DataFianca_vhist_W As AggregateParameter = Nothing
        Private _ValFianca_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The four SegIncendio fields are separate Nothing-initialized slots; their shared infix
        ''' links them only by name.
        ''' </summary>
        Private _NomeSegIncendio_vhist_W As AggregateParameter = Nothing
        Private _ApoliceSegIncendio_vhist_W As AggregateParameter = Nothing
        Private _ValSegIncendio_vhist_W As AggregateParameter = Nothing
        Private _DataVencSegIncendio_vhist_W As AggregateParameter = Nothing
        Private _ValDescontoImposto_vhist_W As AggregateParameter = Nothing
        Private _DataAprovacao_vhist_W As AggregateParameter = Nothing
        Private _UsrAprovacao_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _HistLanc_vhist_W, _HistLancRec_vhist_W, _HistLancJurosCorrecao_vhist_W and, further
        ''' down, _HistLancBaixaProvisao_vhist_W are four distinct fields, even though each name
        ''' begins with HistLanc.
        ''' </summary>
        Private _HistLanc_vhist_W As AggregateParameter = Nothing
        Private _HistLancRec_vhist_W As AggregateParameter = Nothing
        Private _HistLancJurosCorrecao_vhist_W As AggregateParameter = Nothing
        Private _ZerarCorrecaoNegativa_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _JuroAtrasoMensal_vhist_W differs from _Juros_vhist_W and from _JurosAnual_vhist_W,
        ''' which is declared below. The singular Juro here is part of the name as it stands.
        ''' </summary>
        Private _JuroAtrasoMensal_vhist_W As AggregateParameter = Nothing
        Private _CorrecaoCrescente_vhist_W As AggregateParameter = Nothing
        Private _SPEDPisCofins_vhist_W As AggregateParameter = Nothing
        Private _CorrecaoAtrasoPerson_vhist_W As AggregateParameter = Nothing
        Private _ContratoCEF_vhist_W As AggregateParameter = Nothing
        Private _Atividade_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The Baixa and Cessao provision fields are distinct from the plain
        ''' _ValProvisaoCurto_vhist_W and _ValProvisaoLongo_vhist_W declared above. Each of the six
        ''' starts Nothing independently.
        ''' </summary>
        Private _ValProvisaoCurtoBaixa_vhist_W As AggregateParameter = Nothing
        Private _ValProvisaoLongoBaixa_vhist_W As AggregateParameter = Nothing
        Private _ValProvisaoCurtoCessao_vhist_W As AggregateParameter = Nothing
        Private _ValProvisaoLongoCessao_vhist_W As AggregateParameter = Nothing
        Private _CapProvisaoCurtoBaixa_vhist_W As AggregateParameter = Nothing
        Private _CapProvisaoLongoBaixa_vhist_W As AggregateParameter = Nothing
        Private _HistLancBaixaProvisao_vhist_W As AggregateParameter = Nothing
        Private _Validador_vhist_W As AggregateParameter = Nothing
        Private _JurosAnual_vhist_W As AggregateParameter = Nothing
        Private _PeriodoMesJuros_vhist_W As AggregateParameter = Nothing
        Private _ValPrestServico_vhist_W As AggregateParameter = Nothing
        Private _AnteciparCorrecaoProxPer_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _ValDescontoReneg_vhist_W and _ValAcrescimoReneg_vhist_W are separate from
        ''' _ValDesconto_vhist_W and _ValAcrescimo_vhist_W, which back getters above. Nothing cached
        ''' through those getters lands in these fields, and _ValRenegociado_vhist_W is a further
        ''' separate slot.
        ''' </summary>
        Private _ValDescontoReneg_vhist_W As AggregateParameter = Nothing
        Private _ValAcrescimoReneg_vhist_W As AggregateParameter = Nothing
        Private _ValRenegociado_vhist_W As AggregateParameter = Nothing
        Private _PendenteValidarAlcada_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _RET_vhist_W and _NumRet_vhist_W differ in more than letter case, so Visual Basic's
        ''' case-insensitive names do not make them clash. By contrast, a field named _Ret_vhist_W
        ''' could not be declared beside _RET_vhist_W.
        ''' </summary>
        Private _RET_vhist_W As AggregateParameter = Nothing
        Private _NumRet_vhist_W As AggregateParameter = Nothing
        Private _NumCsf_vhist_W As AggregateParameter = Nothing
        Private _UtilizarDescUltimaParc_vhist_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _DataAssinaturaCessao_vhist_W is separate from _DataCessao_vhist_W, which the
        ''' DataCessao_vhist getter fills. Like every field here, it starts as Nothing.
        ''' </summary>
        Private _DataAssinaturaCessao_vhist_W As AggregateParameter = Nothing

        ''' <summary>
        ''' This holds the entity passed to the constructor. It is set once there and is not
        ''' reassigned in this class.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' This starts as Nothing and is filled by the TearOff getter on first use. It holds the
        ''' one tear-off shared by all column properties of this clause.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

End Class
