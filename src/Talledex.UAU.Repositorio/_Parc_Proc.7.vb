' Adds more column field slots to the partial entity _Parc_Proc, and a WhereClause helper that
' hands out one filter parameter per column. Each column property on WhereClause asks a shared
' TearOff object for its WhereParameter the first time it is read. It then keeps that object in a
' private field, so later reads during the same query build return the same instance. The TearOff
' object is created on first use from this WhereClause and is kept for the WhereClause's lifetime.
' WhereClauseReset drops every cached parameter and then tells the owning entity's Query to flush
' its where parameters, so the next read of a column property fetches a fresh object from TearOff.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Parc_Proc
    Inherits SqlClientEntity

    Partial Private Class MyFields
        ''' <summary>
        ''' These are extra UAUADODB.Field slots for the MyFields partial class. Only their
        ''' declarations appear here, so each one stays Nothing until other code in the class
        ''' assigns it.
        ''' </summary>
        Public Property ObraFisc_Proc As UAUADODB.Field
        Public Property EndEntr_Proc As UAUADODB.Field
        Public Property EndPag_Proc As UAUADODB.Field

        ''' <summary>
        ''' Blank lines only group these properties visually. Each one is an independent
        ''' auto-property with no validation, so setting one does not touch any other.
        ''' </summary>
        Public Property NumReg_Proc As UAUADODB.Field
        Public Property HistLanc_Proc As UAUADODB.Field
        Public Property CategMovFin_Proc As UAUADODB.Field


        Public Property HistLancPago_Proc As UAUADODB.Field
        Public Property ConvenioConta_Proc As UAUADODB.Field

        Public Property DataAprovEmissao_proc As UAUADODB.Field
        Public Property UsrAprovEmissao_proc As UAUADODB.Field

        Public Property DataInicioCorrecao_Proc As UAUADODB.Field
        Public Property IndiceReajuste_proc As UAUADODB.Field
        Public Property EnviadoComoRiscoSacado_proc As UAUADODB.Field

        Public Property CodPesNovoBeneficiario_proc As UAUADODB.Field

        'PIX
        Public Property PixCopiaCola_Proc As UAUADODB.Field
        ''' <summary>
        ''' The PIX pair is declared like the other slots, and each has a matching WhereParameter
        ''' accessor at the end of WhereClause.
        ''' </summary>
        Public Property PixTxid_Proc As UAUADODB.Field
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Stores the owning entity without checking it. In this class the entity is dereferenced
        ''' only in WhereClauseReset, so passing Nothing here goes unnoticed until a reset raises
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The first read builds the TearOffWhereParameter from this WhereClause, and every later
        ''' read returns that same object. WhereClauseReset never clears _tearOff, so the TearOff
        ''' instance survives resets while the per-column caches do not.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' This is the pattern every column accessor below follows. The first read forwards to the
        ''' TearOff member of the same name and stores the result in the matching _W field, and
        ''' later reads return the stored object. Whatever a caller sets on the returned parameter
        ''' therefore stays on one instance until WhereClauseReset clears the field.
        ''' </summary>
        Public ReadOnly Property Empresa_proc() As WhereParameter
            Get
                ' If TearOff ever returned Nothing, the field would stay Nothing, and the next
                ' read would simply ask TearOff again rather than caching the empty result.
                If _Empresa_proc_W Is Nothing Then
                    ' This goes through the TearOff property rather than the _tearOff field, so
                    ' the first read of any column also creates the TearOff object if nothing has
                    ' created it yet.
                    _Empresa_proc_W = TearOff.Empresa_proc
                End If
                Return _Empresa_proc_W
            End Get
        End Property

        Public ReadOnly Property Obra_Proc() As WhereParameter
            Get
                If _Obra_Proc_W Is Nothing Then
                    _Obra_Proc_W = TearOff.Obra_Proc
                End If
                Return _Obra_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Between resets, two reads of Num_Proc give the same reference. Code that sets a
        ''' condition through one read and adjusts it through a later read is working on a single
        ''' parameter, not two.
        ''' </summary>
        Public ReadOnly Property Num_Proc() As WhereParameter
            Get
                If _Num_Proc_W Is Nothing Then
                    _Num_Proc_W = TearOff.Num_Proc
                End If
                Return _Num_Proc_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Proc() As WhereParameter
            Get
                If _NumParc_Proc_W Is Nothing Then
                    _NumParc_Proc_W = TearOff.NumParc_Proc
                End If
                Return _NumParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DtVencParc_Proc() As WhereParameter
            Get
                If _DtVencParc_Proc_W Is Nothing Then
                    _DtVencParc_Proc_W = TearOff.DtVencParc_Proc
                End If
                Return _DtVencParc_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' The date accessors have no special handling here. Any type or range rules for the value
        ''' come from the returned WhereParameter and from TearOff, not from this getter.
        ''' </summary>
        Public ReadOnly Property DtPagParc_Proc() As WhereParameter
            Get
                If _DtPagParc_Proc_W Is Nothing Then
                    _DtPagParc_Proc_W = TearOff.DtPagParc_Proc
                End If
                Return _DtPagParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property ValorParc_Proc() As WhereParameter
            Get
                If _ValorParc_Proc_W Is Nothing Then
                    _ValorParc_Proc_W = TearOff.ValorParc_Proc
                End If
                Return _ValorParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property ProvParc_Proc() As WhereParameter
            Get
                If _ProvParc_Proc_W Is Nothing Then
                    _ProvParc_Proc_W = TearOff.ProvParc_Proc
                End If
                Return _ProvParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property VlDocFisc_Proc() As WhereParameter
            Get
                If _VlDocFisc_Proc_W Is Nothing Then
                    _VlDocFisc_Proc_W = TearOff.VlDocFisc_Proc
                End If
                Return _VlDocFisc_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic identifiers are case-insensitive, so the mixed _proc and _Proc suffixes are
        ''' only cosmetic. A new column whose name differs from an existing one only by letter case
        ''' would clash with it at compile time.
        ''' </summary>
        Public ReadOnly Property StatusParc_proc() As WhereParameter
            Get
                If _StatusParc_proc_W Is Nothing Then
                    _StatusParc_proc_W = TearOff.StatusParc_proc
                End If
                Return _StatusParc_proc_W
            End Get
        End Property

        Public ReadOnly Property BanContParc_proc() As WhereParameter
            Get
                If _BanContParc_proc_W Is Nothing Then
                    _BanContParc_proc_W = TearOff.BanContParc_proc
                End If
                Return _BanContParc_proc_W
            End Get
        End Property

        Public ReadOnly Property Conta_Proc() As WhereParameter
            Get
                If _Conta_Proc_W Is Nothing Then
                    _Conta_Proc_W = TearOff.Conta_Proc
                End If
                Return _Conta_Proc_W
            End Get
        End Property

        Public ReadOnly Property TipopagParc_proc() As WhereParameter
            Get
                If _TipopagParc_proc_W Is Nothing Then
                    _TipopagParc_proc_W = TearOff.TipopagParc_proc
                End If
                Return _TipopagParc_proc_W
            End Get
        End Property

        Public ReadOnly Property PrioParc_Proc() As WhereParameter
            Get
                If _PrioParc_Proc_W Is Nothing Then
                    _PrioParc_Proc_W = TearOff.PrioParc_Proc
                End If
                Return _PrioParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property UsrConfDt_Proc() As WhereParameter
            Get
                If _UsrConfDt_Proc_W Is Nothing Then
                    _UsrConfDt_Proc_W = TearOff.UsrConfDt_Proc
                End If
                Return _UsrConfDt_Proc_W
            End Get
        End Property

        Public ReadOnly Property UsrConfVl_Proc() As WhereParameter
            Get
                If _UsrConfVl_Proc_W Is Nothing Then
                    _UsrConfVl_Proc_W = TearOff.UsrConfVl_Proc
                End If
                Return _UsrConfVl_Proc_W
            End Get
        End Property

        Public ReadOnly Property UsrConfQdade_Proc() As WhereParameter
            Get
                If _UsrConfQdade_Proc_W Is Nothing Then
                    _UsrConfQdade_Proc_W = TearOff.UsrConfQdade_Proc
                End If
                Return _UsrConfQdade_Proc_W
            End Get
        End Property

        Public ReadOnly Property UsrConfEmiss_Proc() As WhereParameter
            Get
                If _UsrConfEmiss_Proc_W Is Nothing Then
                    _UsrConfEmiss_Proc_W = TearOff.UsrConfEmiss_Proc
                End If
                Return _UsrConfEmiss_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Conf_Proc and ConfEmissao_Proc share a prefix but have separate cache fields and
        ''' separate TearOff members, so resetting or setting one never affects the other.
        ''' </summary>
        Public ReadOnly Property Conf_Proc() As WhereParameter
            Get
                If _Conf_Proc_W Is Nothing Then
                    _Conf_Proc_W = TearOff.Conf_Proc
                End If
                Return _Conf_Proc_W
            End Get
        End Property

        Public ReadOnly Property ConfEmissao_Proc() As WhereParameter
            Get
                If _ConfEmissao_Proc_W Is Nothing Then
                    _ConfEmissao_Proc_W = TearOff.ConfEmissao_Proc
                End If
                Return _ConfEmissao_Proc_W
            End Get
        End Property

        Public ReadOnly Property TipoChq_Proc() As WhereParameter
            Get
                If _TipoChq_Proc_W Is Nothing Then
                    _TipoChq_Proc_W = TearOff.TipoChq_Proc
                End If
                Return _TipoChq_Proc_W
            End Get
        End Property

        Public ReadOnly Property ChqNome_Proc() As WhereParameter
            Get
                If _ChqNome_Proc_W Is Nothing Then
                    _ChqNome_Proc_W = TearOff.ChqNome_Proc
                End If
                Return _ChqNome_Proc_W
            End Get
        End Property

        Public ReadOnly Property AcrescParc_Proc() As WhereParameter
            Get
                If _AcrescParc_Proc_W Is Nothing Then
                    _AcrescParc_Proc_W = TearOff.AcrescParc_Proc
                End If
                Return _AcrescParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DescParc_Proc() As WhereParameter
            Get
                If _DescParc_Proc_W Is Nothing Then
                    _DescParc_Proc_W = TearOff.DescParc_Proc
                End If
                Return _DescParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DocEntreg_Proc() As WhereParameter
            Get
                If _DocEntreg_Proc_W Is Nothing Then
                    _DocEntreg_Proc_W = TearOff.DocEntreg_Proc
                End If
                Return _DocEntreg_Proc_W
            End Get
        End Property

        Public ReadOnly Property DataConfDt_Proc() As WhereParameter
            Get
                If _DataConfDt_Proc_W Is Nothing Then
                    _DataConfDt_Proc_W = TearOff.DataConfDt_Proc
                End If
                Return _DataConfDt_Proc_W
            End Get
        End Property

        Public ReadOnly Property DataConfVl_Proc() As WhereParameter
            Get
                If _DataConfVl_Proc_W Is Nothing Then
                    _DataConfVl_Proc_W = TearOff.DataConfVl_Proc
                End If
                Return _DataConfVl_Proc_W
            End Get
        End Property

        Public ReadOnly Property DataConfQdade_Proc() As WhereParameter
            Get
                If _DataConfQdade_Proc_W Is Nothing Then
                    _DataConfQdade_Proc_W = TearOff.DataConfQdade_Proc
                End If
                Return _DataConfQdade_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' The string-like columns follow the same pattern. The getter does nothing to the value,
        ''' so any trimming, length or null handling happens wherever the parameter is consumed.
        ''' </summary>
        Public ReadOnly Property CodigoBarra_Proc() As WhereParameter
            Get
                If _CodigoBarra_Proc_W Is Nothing Then
                    _CodigoBarra_Proc_W = TearOff.CodigoBarra_Proc
                End If
                Return _CodigoBarra_Proc_W
            End Get
        End Property

        Public ReadOnly Property StatusBoleto_Proc() As WhereParameter
            Get
                If _StatusBoleto_Proc_W Is Nothing Then
                    _StatusBoleto_Proc_W = TearOff.StatusBoleto_Proc
                End If
                Return _StatusBoleto_Proc_W
            End Get
        End Property

        Public ReadOnly Property Grupo_Proc() As WhereParameter
            Get
                If _Grupo_Proc_W Is Nothing Then
                    _Grupo_Proc_W = TearOff.Grupo_Proc
                End If
                Return _Grupo_Proc_W
            End Get
        End Property

        Public ReadOnly Property DocFiscal_Proc() As WhereParameter
            Get
                If _DocFiscal_Proc_W Is Nothing Then
                    _DocFiscal_Proc_W = TearOff.DocFiscal_Proc
                End If
                Return _DocFiscal_Proc_W
            End Get
        End Property

        Public ReadOnly Property ObsPag_Proc() As WhereParameter
            Get
                If _ObsPag_Proc_W Is Nothing Then
                    _ObsPag_Proc_W = TearOff.ObsPag_Proc
                End If
                Return _ObsPag_Proc_W
            End Get
        End Property

        Public ReadOnly Property ObsEntreg_Proc() As WhereParameter
            Get
                If _ObsEntreg_Proc_W Is Nothing Then
                    _ObsEntreg_Proc_W = TearOff.ObsEntreg_Proc
                End If
                Return _ObsEntreg_Proc_W
            End Get
        End Property

        Public ReadOnly Property DtDocFisc_Proc() As WhereParameter
            Get
                If _DtDocFisc_Proc_W Is Nothing Then
                    _DtDocFisc_Proc_W = TearOff.DtDocFisc_Proc
                End If
                Return _DtDocFisc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DtEnvio_Proc() As WhereParameter
            Get
                If _DtEnvio_Proc_W Is Nothing Then
                    _DtEnvio_Proc_W = TearOff.DtEnvio_Proc
                End If
                Return _DtEnvio_Proc_W
            End Get
        End Property

        Public ReadOnly Property AgCedente_Proc() As WhereParameter
            Get
                If _AgCedente_Proc_W Is Nothing Then
                    _AgCedente_Proc_W = TearOff.AgCedente_Proc
                End If
                Return _AgCedente_Proc_W
            End Get
        End Property

        Public ReadOnly Property CodigoCedente_Proc() As WhereParameter
            Get
                If _CodigoCedente_Proc_W Is Nothing Then
                    _CodigoCedente_Proc_W = TearOff.CodigoCedente_Proc
                End If
                Return _CodigoCedente_Proc_W
            End Get
        End Property

        Public ReadOnly Property NossoNumero_Proc() As WhereParameter
            Get
                If _NossoNumero_Proc_W Is Nothing Then
                    _NossoNumero_Proc_W = TearOff.NossoNumero_Proc
                End If
                Return _NossoNumero_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' From here on, the accessors cover the same columns whose Field slots are declared in
        ''' MyFields above. Adding such a column to filtering needs an accessor, its own cache
        ''' field, and a matching line in WhereClauseReset, otherwise its parameter would survive a
        ''' reset.
        ''' </summary>
        Public ReadOnly Property ObraFisc_Proc() As WhereParameter
            Get
                If _ObraFisc_Proc_W Is Nothing Then
                    _ObraFisc_Proc_W = TearOff.ObraFisc_Proc
                End If
                Return _ObraFisc_Proc_W
            End Get
        End Property

        Public ReadOnly Property EndEntr_Proc() As WhereParameter
            Get
                If _EndEntr_Proc_W Is Nothing Then
                    _EndEntr_Proc_W = TearOff.EndEntr_Proc
                End If
                Return _EndEntr_Proc_W
            End Get
        End Property

        Public ReadOnly Property EndPag_Proc() As WhereParameter
            Get
                If _EndPag_Proc_W Is Nothing Then
                    _EndPag_Proc_W = TearOff.EndPag_Proc
                End If
                Return _EndPag_Proc_W
            End Get
        End Property

        Public ReadOnly Property NumReg_Proc() As WhereParameter
            Get
                If _NumReg_Proc_W Is Nothing Then
                    _NumReg_Proc_W = TearOff.NumReg_Proc
                End If
                Return _NumReg_Proc_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_Proc() As WhereParameter
            Get
                If _HistLanc_Proc_W Is Nothing Then
                    _HistLanc_Proc_W = TearOff.HistLanc_Proc
                End If
                Return _HistLanc_Proc_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_Proc() As WhereParameter
            Get
                If _CategMovFin_Proc_W Is Nothing Then
                    _CategMovFin_Proc_W = TearOff.CategMovFin_Proc
                End If
                Return _CategMovFin_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' HistLancPago_Proc and HistLanc_Proc are independent columns with independent caches,
        ''' even though one name contains the other.
        ''' </summary>
        Public ReadOnly Property HistLancPago_Proc() As WhereParameter
            Get
                If _HistLancPago_Proc_W Is Nothing Then
                    _HistLancPago_Proc_W = TearOff.HistLancPago_Proc
                End If
                Return _HistLancPago_Proc_W
            End Get
        End Property

        Public ReadOnly Property ConvenioConta_Proc() As WhereParameter
            Get
                If _ConvenioConta_Proc_W Is Nothing Then
                    _ConvenioConta_Proc_W = TearOff.ConvenioConta_Proc
                End If
                Return _ConvenioConta_Proc_W
            End Get
        End Property

        Public ReadOnly Property DataAprovEmissao_proc() As WhereParameter
            Get
                If _DataAprovEmissao_proc_W Is Nothing Then
                    _DataAprovEmissao_proc_W = TearOff.DataAprovEmissao_proc
                End If
                Return _DataAprovEmissao_proc_W
            End Get
        End Property

        Public ReadOnly Property UsrAprovEmissao_proc() As WhereParameter
            Get
                If _UsrAprovEmissao_proc_W Is Nothing Then
                    _UsrAprovEmissao_proc_W = TearOff.UsrAprovEmissao_proc
                End If
                Return _UsrAprovEmissao_proc_W
            End Get
        End Property

        Public ReadOnly Property DataInicioCorrecao_Proc() As WhereParameter
            Get
                If _DataInicioCorrecao_Proc_W Is Nothing Then
                    _DataInicioCorrecao_Proc_W = TearOff.DataInicioCorrecao_Proc
                End If
                Return _DataInicioCorrecao_Proc_W
            End Get
        End Property

        Public ReadOnly Property IndiceReajuste_proc() As WhereParameter
            Get
                If _IndiceReajuste_proc_W Is Nothing Then
                    _IndiceReajuste_proc_W = TearOff.IndiceReajuste_proc
                End If
                Return _IndiceReajuste_proc_W
            End Get
        End Property

        Public ReadOnly Property EnviadoComoRiscoSacado_proc() As WhereParameter
            Get
                If _EnviadoComoRiscoSacado_proc_W Is Nothing Then
                    _EnviadoComoRiscoSacado_proc_W = TearOff.EnviadoComoRiscoSacado_proc
                End If
                Return _EnviadoComoRiscoSacado_proc_W
            End Get
        End Property

        ''' <summary>
        ''' The getter does not check the value type of a person code or any other column, so
        ''' mismatches can only surface later, when the query is built from the parameter.
        ''' </summary>
        Public ReadOnly Property CodPesNovoBeneficiario_proc() As WhereParameter
            Get
                If _CodPesNovoBeneficiario_proc_W Is Nothing Then
                    _CodPesNovoBeneficiario_proc_W = TearOff.CodPesNovoBeneficiario_proc
                End If
                Return _CodPesNovoBeneficiario_proc_W
            End Get
        End Property

        ''' <summary>
        ''' Declaring a property without the empty parentheses, as the two PIX accessors do, is
        ''' equivalent in Visual Basic, so these behave exactly like the accessors above.
        ''' </summary>
        Public ReadOnly Property PixCopiaCola_Proc As WhereParameter
            Get
                If _PixCopiaCola_Proc_W Is Nothing Then
                    _PixCopiaCola_Proc_W = TearOff.PixCopiaCola_Proc
                End If
                Return _PixCopiaCola_Proc_W
            End Get
        End Property

        Public ReadOnly Property PixTxid_Proc As WhereParameter
            Get
                If _PixTxid_Proc_W Is Nothing Then
                    _PixTxid_Proc_W = TearOff.PixTxid_Proc
                End If
                Return _PixTxid_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every per-column cache first and only then flushes the entity's query. After
        ''' this, the next read of any column property asks TearOff again instead of returning an
        ''' object from before the reset. A caller still holding a parameter reference from before
        ''' the reset keeps that object, but WhereClause no longer hands it out.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Each assignment pairs with exactly one cache field declared below, in the same
            ' order. A field left out of this list would keep returning its old parameter after a
            ' reset.
            Me._Empresa_proc_W = Nothing
            Me._Obra_Proc_W = Nothing
            Me._Num_Proc_W = Nothing
            Me._NumParc_Proc_W = Nothing
            Me._DtVencParc_Proc_W = Nothing
            Me._DtPagParc_Proc_W = Nothing
            Me._ValorParc_Proc_W = Nothing
            Me._ProvParc_Proc_W = Nothing
            Me._VlDocFisc_Proc_W = Nothing
            Me._StatusParc_proc_W = Nothing
            Me._BanContParc_proc_W = Nothing
            Me._Conta_Proc_W = Nothing
            Me._TipopagParc_proc_W = Nothing
            Me._PrioParc_Proc_W = Nothing
            Me._UsrConfDt_Proc_W = Nothing
            Me._UsrConfVl_Proc_W = Nothing
            Me._UsrConfQdade_Proc_W = Nothing
            Me._UsrConfEmiss_Proc_W = Nothing
            Me._Conf_Proc_W = Nothing
            Me._ConfEmissao_Proc_W = Nothing
            Me._TipoChq_Proc_W = Nothing
            Me._ChqNome_Proc_W = Nothing
            Me._AcrescParc_Proc_W = Nothing
            Me._DescParc_Proc_W = Nothing
            Me._DocEntreg_Proc_W = Nothing
            Me._DataConfDt_Proc_W = Nothing
            Me._DataConfVl_Proc_W = Nothing
            Me._DataConfQdade_Proc_W = Nothing
            Me._CodigoBarra_Proc_W = Nothing
            Me._StatusBoleto_Proc_W = Nothing
            Me._Grupo_Proc_W = Nothing
            Me._DocFiscal_Proc_W = Nothing
            Me._ObsPag_Proc_W = Nothing
            Me._ObsEntreg_Proc_W = Nothing
            Me._DtDocFisc_Proc_W = Nothing
            Me._DtEnvio_Proc_W = Nothing
            Me._AgCedente_Proc_W = Nothing
            Me._CodigoCedente_Proc_W = Nothing
            Me._NossoNumero_Proc_W = Nothing
            Me._ObraFisc_Proc_W = Nothing
            Me._EndEntr_Proc_W = Nothing
            Me._EndPag_Proc_W = Nothing
            Me._NumReg_Proc_W = Nothing
            Me._HistLanc_Proc_W = Nothing
            Me._CategMovFin_Proc_W = Nothing
            Me._HistLancPago_Proc_W = Nothing
            Me._ConvenioConta_Proc_W = Nothing
            Me._DataAprovEmissao_proc_W = Nothing
            Me._UsrAprovEmissao_proc_W = Nothing
            Me._DataInicioCorrecao_Proc_W = Nothing
            Me._IndiceReajuste_proc_W = Nothing
            Me._EnviadoComoRiscoSacado_proc_W = Nothing
            Me._CodPesNovoBeneficiario_proc_W = Nothing
            ' The PIX caches are cleared together with the rest, so resetting also discards any
            ' PIX conditions built since the last reset.
            Me._PixCopiaCola_Proc_W = Nothing
            Me._PixTxid_Proc_W = Nothing

            ' This runs after the local caches are already empty and reaches the query through
            ' _entity. A WhereClause built with Nothing therefore fails here with
            ' NullReferenceException, with its caches already cleared but the query not flushed.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' These are the per-column caches, one for each accessor above, and all start as Nothing.
        ''' Nothing means TearOff has not been asked yet since construction or the last reset, or
        ''' that it returned Nothing, and the accessor will ask it on the next read.
        ''' </summary>
        Private _Empresa_proc_W As WhereParameter = Nothing
        Private _Obra_Proc_W As WhereParameter = Nothing
        Private _Num_Proc_W As WhereParameter = Nothing
        Private _NumParc_Proc_W As WhereParameter = Nothing
        Private _DtVencParc_Proc_W As WhereParameter = Nothing
        Private _DtPagParc_Proc_W As WhereParameter = Nothing
        Private _ValorParc_Proc_W As WhereParameter = Nothing
        Private _ProvParc_Proc_W As WhereParameter = Nothing
        Private _VlDocFisc_Proc_W As WhereParameter = Nothing
        Private _StatusParc_proc_W As WhereParameter = Nothing
        Private _BanContParc_proc_W As WhereParameter = Nothing
        Private _Conta_Proc_W As WhereParameter = Nothing
        Private _TipopagParc_proc_W As WhereParameter = Nothing
        Private _PrioParc_Proc_W As WhereParameter = Nothing
        Private _UsrConfDt_Proc_W As WhereParameter = Nothing
        Private _UsrConfVl_Proc_W As WhereParameter = Nothing
        Private _UsrConfQdade_Proc_W As WhereParameter = Nothing
        Private _UsrConfEmiss_Proc_W As WhereParameter = Nothing
        Private _Conf_Proc_W As WhereParameter = Nothing
        Private _ConfEmissao_Proc_W As WhereParameter = Nothing
        Private _TipoChq_Proc_W As WhereParameter = Nothing
        Private _ChqNome_Proc_W As WhereParameter = Nothing
        Private _AcrescParc_Proc_W As WhereParameter = Nothing
        Private _DescParc_Proc_W As WhereParameter = Nothing
        Private _DocEntreg_Proc_W As WhereParameter = Nothing
        Private _DataConfDt_Proc_W As WhereParameter = Nothing
        Private _DataConfVl_Proc_W As WhereParameter = Nothing
        Private _DataConfQdade_Proc_W As WhereParameter = Nothing
        Private _CodigoBarra_Proc_W As WhereParameter = Nothing
        Private _StatusBoleto_Proc_W As WhereParameter = Nothing
        Private _Grupo_Proc_W As WhereParameter = Nothing
        Private _DocFiscal_Proc_W As WhereParameter = Nothing
        Private _ObsPag_Proc_W As WhereParameter = Nothing
        Private _ObsEntreg_Proc_W As WhereParameter = Nothing
        Private _DtDocFisc_Proc_W As WhereParameter = Nothing
        Private _DtEnvio_Proc_W As WhereParameter = Nothing
        Private _AgCedente_Proc_W As WhereParameter = Nothing
        Private _CodigoCedente_Proc_W As WhereParameter = Nothing
        Private _NossoNumero_Proc_W As WhereParameter = Nothing
        Private _ObraFisc_Proc_W As WhereParameter = Nothing
        Private _EndEntr_Proc_W As WhereParameter = Nothing
        Private _EndPag_Proc_W As WhereParameter = Nothing
        Private _NumReg_Proc_W As WhereParameter = Nothing
        Private _HistLanc_Proc_W As WhereParameter = Nothing
        Private _CategMovFin_Proc_W As WhereParameter = Nothing
        Private _HistLancPago_Proc_W As WhereParameter = Nothing
        Private _ConvenioConta_Proc_W As WhereParameter = Nothing
        Private _DataAprovEmissao_proc_W As WhereParameter = Nothing
        Private _UsrAprovEmissao_proc_W As WhereParameter = Nothing
        Private _DataInicioCorrecao_Proc_W As WhereParameter = Nothing
        Private _IndiceReajuste_proc_W As WhereParameter = Nothing
        Private _EnviadoComoRiscoSacado_proc_W As WhereParameter = Nothing
        Private _CodPesNovoBeneficiario_proc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The two PIX caches sit last, matching the order of the accessors and of the reset list,
        ''' which makes a missing pairing easier to spot.
        ''' </summary>
        Private _PixCopiaCola_Proc_W As WhereParameter = Nothing
        Private _PixTxid_Proc_W As WhereParameter = Nothing

        ''' <summary>
        ''' _entity is set only by the constructor. _tearOff is set only by the TearOff getter and
        ''' is never cleared, so one WhereClause keeps a single TearOffWhereParameter for its whole
        ''' lifetime.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

End Class
