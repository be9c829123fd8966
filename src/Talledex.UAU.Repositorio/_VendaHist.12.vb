Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _VendaHist
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
#Region "WhereClause"
    Partial Private Class MyFields
        ''' <summary>
        ''' Each property binds one contract-history column to a UAUADODB.Field. As
        ''' auto-properties they hold Nothing until something assigns them.
        ''' </summary>
        Public Property Txt1Fianca_vhist() As UAUADODB.Field
        ''' <summary>
        ''' Txt1, Txt2 and Txt3 are three parallel slots with no link between them in code. Each
        ''' setter accepts any Field, so a slot matches its column only if the code that fills it
        ''' assigns the right one.
        ''' </summary>
        Public Property Txt2Fianca_vhist() As UAUADODB.Field
        Public Property Txt3Fianca_vhist() As UAUADODB.Field
        Public Property DataFianca_vhist() As UAUADODB.Field
        Public Property ValFianca_vhist() As UAUADODB.Field
        Public Property NomeSegIncendio_vhist() As UAUADODB.Field
        Public Property ApoliceSegIncendio_vhist() As UAUADODB.Field
        Public Property ValSegIncendio_vhist() As UAUADODB.Field
        Public Property DataVencSegIncendio_vhist() As UAUADODB.Field
        Public Property ValDescontoImposto_vhist() As UAUADODB.Field
        Public Property DataAprovacao_vhist() As UAUADODB.Field
        Public Property UsrAprovacao_vhist() As UAUADODB.Field
        Public Property HistLanc_vhist() As UAUADODB.Field
        Public Property HistLancRec_vhist() As UAUADODB.Field
        Public Property HistLancJurosCorrecao_vhist() As UAUADODB.Field
        ''' <summary>
        ''' Like every slot here, this one does no validation or conversion. Reading a value means
        ''' reading it from the Field that was assigned, after checking that the slot is not still
        ''' Nothing.
        ''' </summary>
        Public Property ZerarCorrecaoNegativa_vhist() As UAUADODB.Field
        Public Property JuroAtrasoMensal_vhist() As UAUADODB.Field
        Public Property CorrecaoCrescente_vhist() As UAUADODB.Field
        Public Property SPEDPisCofins_vhist() As UAUADODB.Field
        Public Property CorrecaoAtrasoPerson_vhist() As UAUADODB.Field
        Public Property ContratoCEF_vhist() As UAUADODB.Field
        Public Property Atividade_vhist() As UAUADODB.Field
        Public Property ValProvisaoCurtoBaixa_vhist() As UAUADODB.Field
        Public Property ValProvisaoLongoBaixa_vhist() As UAUADODB.Field
        Public Property ValProvisaoCurtoCessao_vhist() As UAUADODB.Field
        Public Property ValProvisaoLongoCessao_vhist() As UAUADODB.Field
        Public Property CapProvisaoCurtoBaixa_vhist() As UAUADODB.Field
        Public Property CapProvisaoLongoBaixa_vhist() As UAUADODB.Field
        Public Property HistLancBaixaProvisao_vhist() As UAUADODB.Field
        Public Property Validador_vhist() As UAUADODB.Field
        Public Property JurosAnual_vhist() As UAUADODB.Field
        Public Property PeriodoMesJuros_vhist() As UAUADODB.Field
        Public Property ValPrestServico_vhist() As UAUADODB.Field
        Public Property AnteciparCorrecaoProxPer_vhist() As UAUADODB.Field
        Public Property ValDescontoReneg_vhist() As UAUADODB.Field
        Public Property ValAcrescimoReneg_vhist() As UAUADODB.Field
        Public Property ValRenegociado_vhist() As UAUADODB.Field
        Public Property PendenteValidarAlcada_vhist() As UAUADODB.Field
        Public Property RET_vhist() As UAUADODB.Field
        Public Property NumRet_vhist() As UAUADODB.Field
        Public Property NumCsf_vhist() As UAUADODB.Field
        Public Property UtilizarDescUltimaParc_vhist() As UAUADODB.Field
        Public Property DataAssinaturaCessao_vhist() As UAUADODB.Field
    End Class

    <ComVisible(False)>
    Partial Public Class WhereClause
        ''' <summary>
        ''' Keeps the entity this clause filters. All parameters are created lazily, so building
        ''' a WhereClause does no work for any column until that column is first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The constructor only stores the entity. It does not check it for Nothing and does
            ' not create the tear-off, so building a clause costs nothing until a column property
            ' is read.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and reused afterwards, so every column property of this
        ''' clause draws its parameter from one shared tear-off, which receives this clause as
        ''' its owner.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The check and the creation run without a lock. One shared tear-off per clause is
                ' assured only while a single thread reads the clause; two threads reading a new
                ' clause at once could each create one.
                If _tearOff Is Nothing Then
                    ' Passing Me gives the tear-off a back reference to the clause it serves. The
                    ' tear-off is then the one source of the WhereParameter objects that the
                    ' column properties cache.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' Every later read skips the creation branch and returns this same instance, so
                ' all columns draw from one tear-off.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each _W field caches the parameter for one column. It stays Nothing until the
        ''' matching property is first read, so a column that is never read never gets a
        ''' parameter.
        ''' </summary>
        Private _Empresa_vhist_W As WhereParameter = Nothing
       
        ''' <summary>
        ''' This field is filled by Obra_vhist on its first read and then returned unchanged.
        ''' Nothing in this class writes it again.
        ''' </summary>
        Private _Obra_vhist_W As WhereParameter = Nothing
       
        Private _NumVend_vhist_W As WhereParameter = Nothing
       
        Private _Num_vhist_W As WhereParameter = Nothing
       
        Private _UsrCad_vhist_W As WhereParameter = Nothing
       
        Private _DataCad_vhist_W As WhereParameter = Nothing
       
        Private _TipoMnt_vhist_W As WhereParameter = Nothing
       
        ''' <summary>
        ''' Each cache field is written only by its own property getter. Keeping the pairing
        ''' one-to-one stops two columns from ending up with the same parameter object.
        ''' </summary>
        Private _NumNovaVend_vhist_W As WhereParameter = Nothing
       
        Private _Juros_vhist_W As WhereParameter = Nothing
       
        Private _Multa_vhist_W As WhereParameter = Nothing
       
        Private _CarenciaAtraso_vhist_W As WhereParameter = Nothing
       
        Private _RetroagirIdx_vhist_W As WhereParameter = Nothing
       
        Private _DataBaseResiduo_vhist_W As WhereParameter = Nothing
       
        Private _JurContrato_vhist_W As WhereParameter = Nothing
       
        Private _GerarResiduo_vhist_W As WhereParameter = Nothing
       
        Private _ReajusteAnual_vhist_W As WhereParameter = Nothing
       
        Private _CorrecaoProRata_vhist_W As WhereParameter = Nothing
       
        Private _CorrecaoAtr_vhist_W As WhereParameter = Nothing
       
        Private _AniversarioContr_vhist_W As WhereParameter = Nothing
       
        Private _PlanoIndexador_vhist_W As WhereParameter = Nothing
       
        Private _CarenciaAtrasoCorrecao_vhist_W As WhereParameter = Nothing
       
        Private _AntecipaCorrecao_vhist_W As WhereParameter = Nothing
       
        Private _CobrarJurosRecPosChave_vhist_W As WhereParameter = Nothing
       
        Private _DataMnt_vhist_W As WhereParameter = Nothing
       
        Private _ObraFiscal_vhist_W As WhereParameter = Nothing
       
        Private _MultaFracionada_vhist_W As WhereParameter = Nothing
       
        Private _AntecipaJurosLinear_vhist_W As WhereParameter = Nothing
       
        Private _PeriodoMesReajuste_vhist_W As WhereParameter = Nothing
       
        Private _Contrato_vhist_W As WhereParameter = Nothing
       
        Private _Vendedor_vhist_W As WhereParameter = Nothing
       
        Private _Cliente_vhist_W As WhereParameter = Nothing
       
        Private _ValorTot_vhist_W As WhereParameter = Nothing
       
        Private _ValDesconto_vhist_W As WhereParameter = Nothing
       
        Private _UsrCadVen_vhist_W As WhereParameter = Nothing
       
        Private _UsrStatus_vhist_W As WhereParameter = Nothing
       
        Private _IntExt_vhist_W As WhereParameter = Nothing
       
        Private _DataVen_vhist_W As WhereParameter = Nothing
       
        Private _StatusVen_vhist_W As WhereParameter = Nothing
       
        Private _ValAcrescimo_vhist_W As WhereParameter = Nothing
       
        Private _Adiantamento_vhist_W As WhereParameter = Nothing
       
        Private _StatusEscritura_vhist_W As WhereParameter = Nothing
       
        Private _StatusCobranca_vhist_W As WhereParameter = Nothing
       
        Private _ValCorretagem_vhist_W As WhereParameter = Nothing
       
        Private _ValLiberarCorretor_vhist_W As WhereParameter = Nothing
       
        Private _Anexos_vhist_W As WhereParameter = Nothing
       
        Private _DataCessao_vhist_W As WhereParameter = Nothing
       
        Private _DataCancel_vhist_W As WhereParameter = Nothing
       
        Private _CodDvg_vhist_W As WhereParameter = Nothing
       
        Private _NumFin_vhist_W As WhereParameter = Nothing
       
        Private _CobrarTaxaBol_vhist_W As WhereParameter = Nothing
       
        Private _DataCadVen_vhist_W As WhereParameter = Nothing
       
        Private _AlmoxCentral_vhist_W As WhereParameter = Nothing
       
        Private _TipoVenda_vhist_W As WhereParameter = Nothing
       
        Private _DiaRepasse_vhist_W As WhereParameter = Nothing
       
        Private _ValProvisaoCurto_vhist_W As WhereParameter = Nothing
       
        Private _ValProvisaoLongo_vhist_W As WhereParameter = Nothing
       
        Private _CapProvisaoCurto_vhist_W As WhereParameter = Nothing
       
        Private _CapProvisaoLongo_vhist_W As WhereParameter = Nothing
       
        Private _DataIniContrato_vhist_W As WhereParameter = Nothing
       
        Private _DataFimContrato_vhist_W As WhereParameter = Nothing
       
        Private _TipoFianca_vhist_W As WhereParameter = Nothing
       
        ''' <summary>
        ''' From here to the end, the cache fields follow the same order as the MyFields slots
        ''' above, which makes the two lists easy to compare when a column is added or removed.
        ''' </summary>
        Private _Txt1Fianca_vhist_W As WhereParameter = Nothing
       
        Private _Txt2Fianca_vhist_W As WhereParameter = Nothing
       
        Private _Txt3Fianca_vhist_W As WhereParameter = Nothing
       
        Private _DataFianca_vhist_W As WhereParameter = Nothing
       
        Private _ValFianca_vhist_W As WhereParameter = Nothing
       
        Private _NomeSegIncendio_vhist_W As WhereParameter = Nothing
       
        Private _ApoliceSegIncendio_vhist_W As WhereParameter = Nothing
       
        Private _ValSegIncendio_vhist_W As WhereParameter = Nothing
       
        Private _DataVencSegIncendio_vhist_W As WhereParameter = Nothing
       
        Private _ValDescontoImposto_vhist_W As WhereParameter = Nothing
       
        Private _DataAprovacao_vhist_W As WhereParameter = Nothing
       
        Private _UsrAprovacao_vhist_W As WhereParameter = Nothing
       
        Private _HistLanc_vhist_W As WhereParameter = Nothing
       
        Private _HistLancRec_vhist_W As WhereParameter = Nothing
       
        Private _HistLancJurosCorrecao_vhist_W As WhereParameter = Nothing
       
        Private _ZerarCorrecaoNegativa_vhist_W As WhereParameter = Nothing
       
        Private _JuroAtrasoMensal_vhist_W As WhereParameter = Nothing
       
        Private _CorrecaoCrescente_vhist_W As WhereParameter = Nothing
       
        Private _SPEDPisCofins_vhist_W As WhereParameter = Nothing
       
        Private _CorrecaoAtrasoPerson_vhist_W As WhereParameter = Nothing
       
        Private _ContratoCEF_vhist_W As WhereParameter = Nothing
       
        Private _Atividade_vhist_W As WhereParameter = Nothing
       
        ''' <summary>
        ''' The four provisao baixa and cessao caches are separate fields, so a filter on one of
        ''' them never changes the parameter held for another.
        ''' </summary>
        Private _ValProvisaoCurtoBaixa_vhist_W As WhereParameter = Nothing
       
        Private _ValProvisaoLongoBaixa_vhist_W As WhereParameter = Nothing
       
        Private _ValProvisaoCurtoCessao_vhist_W As WhereParameter = Nothing
       
        Private _ValProvisaoLongoCessao_vhist_W As WhereParameter = Nothing
       
        Private _CapProvisaoCurtoBaixa_vhist_W As WhereParameter = Nothing
       
        Private _CapProvisaoLongoBaixa_vhist_W As WhereParameter = Nothing
       
        Private _HistLancBaixaProvisao_vhist_W As WhereParameter = Nothing
       
        Private _Validador_vhist_W As WhereParameter = Nothing
       
        Private _JurosAnual_vhist_W As WhereParameter = Nothing
       
        Private _PeriodoMesJuros_vhist_W As WhereParameter = Nothing
       
        Private _ValPrestServico_vhist_W As WhereParameter = Nothing
       
        Private _AnteciparCorrecaoProxPer_vhist_W As WhereParameter = Nothing
       
        Private _ValDescontoReneg_vhist_W As WhereParameter = Nothing
       
        Private _ValAcrescimoReneg_vhist_W As WhereParameter = Nothing
       
        Private _ValRenegociado_vhist_W As WhereParameter = Nothing
       
        Private _PendenteValidarAlcada_vhist_W As WhereParameter = Nothing
       
        Private _RET_vhist_W As WhereParameter = Nothing
       
        Private _NumRet_vhist_W As WhereParameter = Nothing
       
        Private _NumCsf_vhist_W As WhereParameter = Nothing
       
        Private _UtilizarDescUltimaParc_vhist_W As WhereParameter = Nothing
       
        ''' <summary>
        ''' Last cache field. Setting all of these back to Nothing would make each column property
        ''' fetch a fresh parameter from the tear-off on its next read, which would drop whatever
        ''' had been set on the earlier ones.
        ''' </summary>
        Private _DataAssinaturaCessao_vhist_W As WhereParameter = Nothing

        ''' <summary>
        ''' Returns the same WhereParameter on every read, so an operator or value set on it
        ''' earlier stays in place for later reads. The tear-off is asked only while the cache
        ''' is still Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_vhist() As WhereParameter
            Get
                ' Worked trace: on the first read the cache is Nothing, so TearOff is read, which
                ' creates the tear-off if no column has been read yet. Its Empresa_vhist is then
                ' stored and returned. On a second read the cache is set, so the same object comes
                ' back and TearOff is not touched.
                If _Empresa_vhist_W Is Nothing Then
                    ' If the tear-off hands back Nothing, the cache stays empty and the next
                    ' read asks the tear-off again.
                    _Empresa_vhist_W = TearOff.Empresa_vhist
                End If
                ' Is Nothing only compiles against a reference type, so WhereParameter is a class.
                ' The caller receives the cached object itself, and changes made through it show
                ' up on every later read.
                Return _Empresa_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same lazy caching as Empresa_vhist, here for the project column.
        ''' </summary>
        Public ReadOnly Property Obra_vhist() As WhereParameter
            Get
                If _Obra_vhist_W Is Nothing Then
                    ' The tear-off is consulted only on this branch, and only for the project
                    ' column. Reading other columns does not fill this cache.
                    _Obra_vhist_W = TearOff.Obra_vhist
                End If
                Return _Obra_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same lazy caching as Empresa_vhist, here for the sale number column.
        ''' </summary>
        Public ReadOnly Property NumVend_vhist() As WhereParameter
            Get
                If _NumVend_vhist_W Is Nothing Then
                    ' Same one-time fetch as above, stored in the sale number column's own field.
                    _NumVend_vhist_W = TearOff.NumVend_vhist
                End If
                Return _NumVend_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same lazy caching as Empresa_vhist, here for the history number column.
        ''' Together with company, project and sale it narrows the filter to a single history
        ''' entry.
        ''' </summary>
        Public ReadOnly Property Num_vhist() As WhereParameter
            Get
                If _Num_vhist_W Is Nothing Then
                    ' The tear-off is asked only while the cache is still empty. After one
                    ' successful fetch, the history number filter stays fixed to the object stored
                    ' here.
                    _Num_vhist_W = TearOff.Num_vhist
                End If
                Return _Num_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' This and the remaining properties repeat the Empresa_vhist pattern, each with its own
        ''' cache field and tear-off member. Pairing a property with the wrong field or member would
        ''' make it return another column's parameter.
        ''' </summary>
        Public ReadOnly Property UsrCad_vhist() As WhereParameter
            Get
                ' An empty cache here means this column has not been read yet, or that the
                ' tear-off last returned Nothing for it.
                If _UsrCad_vhist_W Is Nothing Then
                    _UsrCad_vhist_W = TearOff.UsrCad_vhist
                End If
                Return _UsrCad_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern, applied to the DataCad column.
        ''' </summary>
        Public ReadOnly Property DataCad_vhist() As WhereParameter
            Get
                If _DataCad_vhist_W Is Nothing Then
                    ' The result is cached whatever the tear-off returns. A later read repeats the
                    ' request only if that result was Nothing.
                    _DataCad_vhist_W = TearOff.DataCad_vhist
                End If
                Return _DataCad_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for TipoMnt_vhist. Its cache is independent of all the other columns.
        ''' </summary>
        Public ReadOnly Property TipoMnt_vhist() As WhereParameter
            Get
                If _TipoMnt_vhist_W Is Nothing Then
                    _TipoMnt_vhist_W = TearOff.TipoMnt_vhist
                End If
                ' Returns the cached reference, so repeated reads do not create new parameter
                ' objects.
                Return _TipoMnt_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for NumNovaVend_vhist. Its parameter is separate from the one behind
        ''' NumVend_vhist, even though the names are close.
        ''' </summary>
        Public ReadOnly Property NumNovaVend_vhist() As WhereParameter
            Get
                If _NumNovaVend_vhist_W Is Nothing Then
                    ' Only this getter writes _NumNovaVend_vhist_W, which keeps the one-to-one
                    ' pairing between property and cache.
                    _NumNovaVend_vhist_W = TearOff.NumNovaVend_vhist
                End If
                Return _NumNovaVend_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' As with every column property here, the cache field is private. This getter is therefore
        ''' the only way to reach the parameter, and the tear-off is asked again only while the
        ''' cache is Nothing.
        ''' </summary>
        Public ReadOnly Property Juros_vhist() As WhereParameter
            Get
                If _Juros_vhist_W Is Nothing Then
                    _Juros_vhist_W = TearOff.Juros_vhist
                End If
                ' After the first successful read, this value stays the same for the life of the
                ' clause, because nothing else in the class clears _Juros_vhist_W.
                Return _Juros_vhist_W
            End Get
        End Property

        ''' <summary>
        ''' Owner entity passed to the constructor.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Backing field for TearOff. It stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#End Region

End Class
