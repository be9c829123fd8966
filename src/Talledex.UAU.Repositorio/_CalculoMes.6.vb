' Defines the per-column metadata holders and the filter-building helper for a table-backed entity
' derived from SqlClientEntity, with every column name ending in _CalM. The private MyFields class
' keeps one Field object per column. WhereClause is built around a BusinessEntity and hands out
' one WhereParameter per column. Each column property creates the shared TearOffWhereParameter on
' first use, asks it once for that column's parameter, and caches the result. Because of this lazy
' caching, callers can read the column properties in any order without setting anything up first.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _CalculoMes
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field per column, named after the column. These are auto-properties with no
    ''' initializers, so each starts as Nothing until assigned. Being private and nested, the class
    ''' is reachable only from inside _CalculoMes.
    ''' </summary>
    Private class MyFields

        Public Property NumCapRH_CalM As Field
        Public Property DataFolha_CalM As Field
        Public Property NumFunc_CalM As Field
        Public Property QtdeHora_CalM As Field
        Public Property ValorProvento_CalM As Field
        Public Property ValorDesconto_CalM As Field
        Public Property ValorLiquido_CalM As Field
        Public Property ValorFgts_CalM As Field
        Public Property ValorTribFgts_CalM As Field
        Public Property ValorTribInss_CalM As Field
        Public Property ValorTribIrrf_CalM As Field
        Public Property ValorTribIrrfF_CalM As Field
        Public Property ValorTribInssF_CalM As Field
        Public Property ValorTribInssD_CalM As Field
        Public Property ValorTribIrrfD_CalM As Field
        Public Property ValorTribFgtsD_CalM As Field
        ''' <summary>
        ''' Field properties carry no logic of their own; whatever fills them decides their
        ''' contents, and this class only gives each column a named slot.
        ''' </summary>
        Public Property CodSitF_CalM As Field
        Public Property NumCotaSalFam_CalM As Field
        Public Property NumFalta_CalM As Field
        Public Property PorcAliqIrrf_CalM As Field
        Public Property ValorDepIrrf_CalM As Field
        Public Property ValorDespMedIrrf_CalM As Field
        Public Property QtdeHExtra_CalM As Field
        Public Property ValorRemuneracao_CalM As Field
        Public Property UsrCad_CalM As Field
        Public Property DataCad_CalM As Field
        Public Property Empresa_CalM As Field
        Public Property Obra_CalM As Field
        Public Property ValorBruto_CalM As Field
        Public Property CEIObra_CalM As Field
        Public Property QtdeRemuneracao_CalM As Field
        Public Property PorcAliqInss_CalM As Field
        Public Property NumProc_CalM As Field
        Public Property LancManual_CalM As Field
        Public Property EmpresaProc_CalM As Field
        Public Property ObraProc_CalM As Field
        Public Property DataPgto_CalM As Field
        Public Property ValorProvRemuneracao_CalM As Field
        Public Property ValorDescRemuneracao_CalM As Field
        Public Property ValorFgtsD_CalM As Field
        ''' <summary>
        ''' Properties here follow the same column order as the WhereParameter caches in
        ''' WhereClause, which keeps the two lists easy to compare when a column is added or
        ''' removed.
        ''' </summary>
        Public Property CAP_CalM As Field
        Public Property DataPrevistaPgto_CalM As Field
        Public Property ValSalBase_CalM As Field
        Public Property CodCargo_CalM As Field
        Public Property CodDep_CalM As Field
        Public Property Reintegrado_CalM As Field
        Public Property BaseBrutaIRRF_CalM As Field
        Public Property VlrDedIRRFPensao_CalM As Field
        Public Property IndicaCalculoIRRF_CalM As Field
        Public Property BaseBrutaIRRFDifFerias_CalM As Field
        Public Property VlrDedIRRFPensaoDifFerias_CalM As Field

    End Class

    <ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' Only stores the entity. No tear-off or column parameter is built here, so constructing a
        ''' clause costs nothing until a property is read.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Builds the TearOffWhereParameter on the first read and returns that same instance
        ''' afterwards. Every column property goes through here, so they all share one tear-off
        ''' bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Asks the tear-off for this column's parameter only while the cache is Nothing, then
        ''' returns the cached object. For example, reading this property twice creates the tear-off
        ''' once and fetches the parameter once; the second read returns the same instance. If the
        ''' tear-off ever returned Nothing, the check would simply run again on the next read.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CalM() As WhereParameter 
            Get
                If _NumCapRH_CalM_W Is Nothing Then
                    _NumCapRH_CalM_W = TearOff.NumCapRH_CalM
                End If
                Return _NumCapRH_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern. Because callers always get back the cached object, any
        ''' condition set on it stays attached to this clause for later reads.
        ''' </summary>
        Public ReadOnly Property DataFolha_CalM() As WhereParameter 
            Get
                If _DataFolha_CalM_W Is Nothing Then
                    _DataFolha_CalM_W = TearOff.DataFolha_CalM
                End If
                Return _DataFolha_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Touching this property first also creates the shared tear-off, so the order in which
        ''' column properties are read does not matter.
        ''' </summary>
        Public ReadOnly Property NumFunc_CalM() As WhereParameter 
            Get
                If _NumFunc_CalM_W Is Nothing Then
                    _NumFunc_CalM_W = TearOff.NumFunc_CalM
                End If
                Return _NumFunc_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Works like the properties above: it caches the result in its own backing field,
        ''' independent of the other columns.
        ''' </summary>
        Public ReadOnly Property QtdeHora_CalM() As WhereParameter 
            Get
                If _QtdeHora_CalM_W Is Nothing Then
                    _QtdeHora_CalM_W = TearOff.QtdeHora_CalM
                End If
                Return _QtdeHora_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' The first read goes through TearOff; every later read skips both the tear-off and the
        ''' lookup.
        ''' </summary>
        Public ReadOnly Property ValorProvento_CalM() As WhereParameter 
            Get
                If _ValorProvento_CalM_W Is Nothing Then
                    _ValorProvento_CalM_W = TearOff.ValorProvento_CalM
                End If
                Return _ValorProvento_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern; the value is cached in _ValorDesconto_CalM_W.
        ''' </summary>
        Public ReadOnly Property ValorDesconto_CalM() As WhereParameter 
            Get
                If _ValorDesconto_CalM_W Is Nothing Then
                    _ValorDesconto_CalM_W = TearOff.ValorDesconto_CalM
                End If
                Return _ValorDesconto_CalM_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches, one for each column listed in MyFields. Each stays Nothing until its
        ''' matching property is first read, and then holds the parameter for the life of the
        ''' clause.
        ''' </summary>
        Private _NumCapRH_CalM_W As WhereParameter = Nothing
        Private _DataFolha_CalM_W As WhereParameter = Nothing
        Private _NumFunc_CalM_W As WhereParameter = Nothing
        Private _QtdeHora_CalM_W As WhereParameter = Nothing
        Private _ValorProvento_CalM_W As WhereParameter = Nothing
        Private _ValorDesconto_CalM_W As WhereParameter = Nothing
        Private _ValorLiquido_CalM_W As WhereParameter = Nothing
        Private _ValorFgts_CalM_W As WhereParameter = Nothing
        Private _ValorTribFgts_CalM_W As WhereParameter = Nothing
        Private _ValorTribInss_CalM_W As WhereParameter = Nothing
        Private _ValorTribIrrf_CalM_W As WhereParameter = Nothing
        Private _ValorTribIrrfF_CalM_W As WhereParameter = Nothing
        Private _ValorTribInssF_CalM_W As WhereParameter = Nothing
        Private _ValorTribInssD_CalM_W As WhereParameter = Nothing
        Private _ValorTribIrrfD_CalM_W As WhereParameter = Nothing
        Private _ValorTribFgtsD_CalM_W As WhereParameter = Nothing
        Private _CodSitF_CalM_W As WhereParameter = Nothing
        Private _NumCotaSalFam_CalM_W As WhereParameter = Nothing
        Private _NumFalta_CalM_W As WhereParameter = Nothing
        Private _PorcAliqIrrf_CalM_W As WhereParameter = Nothing
        Private _ValorDepIrrf_CalM_W As WhereParameter = Nothing
        Private _ValorDespMedIrrf_CalM_W As WhereParameter = Nothing
        Private _QtdeHExtra_CalM_W As WhereParameter = Nothing
        Private _ValorRemuneracao_CalM_W As WhereParameter = Nothing
        Private _UsrCad_CalM_W As WhereParameter = Nothing
        Private _DataCad_CalM_W As WhereParameter = Nothing
        Private _Empresa_CalM_W As WhereParameter = Nothing
        Private _Obra_CalM_W As WhereParameter = Nothing
        Private _ValorBruto_CalM_W As WhereParameter = Nothing
        Private _CEIObra_CalM_W As WhereParameter = Nothing
        Private _QtdeRemuneracao_CalM_W As WhereParameter = Nothing
        Private _PorcAliqInss_CalM_W As WhereParameter = Nothing
        Private _NumProc_CalM_W As WhereParameter = Nothing
        Private _LancManual_CalM_W As WhereParameter = Nothing
        Private _EmpresaProc_CalM_W As WhereParameter = Nothing
        Private _ObraProc_CalM_W As WhereParameter = Nothing
        Private _DataPgto_CalM_W As WhereParameter = Nothing
        Private _ValorProvRemuneracao_CalM_W As WhereParameter = Nothing
        Private _ValorDescRemuneracao_CalM_W As WhereParameter = Nothing
        Private _ValorFgtsD_CalM_W As WhereParameter = Nothing
        Private _CAP_CalM_W As WhereParameter = Nothing
        Private _DataPrevistaPgto_CalM_W As WhereParameter = Nothing
        Private _ValSalBase_CalM_W As WhereParameter = Nothing
        Private _CodCargo_CalM_W As WhereParameter = Nothing
        Private _CodDep_CalM_W As WhereParameter = Nothing
        Private _Reintegrado_CalM_W As WhereParameter = Nothing
        Private _BaseBrutaIRRF_CalM_W As WhereParameter = Nothing
        Private _VlrDedIRRFPensao_CalM_W As WhereParameter = Nothing
        Private _IndicaCalculoIRRF_CalM_W As WhereParameter = Nothing
        Private _BaseBrutaIRRFDifFerias_CalM_W As WhereParameter = Nothing
        Private _VlrDedIRRFPensaoDifFerias_CalM_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity passed to the constructor, kept for as long as the clause exists.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Set lazily by TearOff, and Nothing until that property is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class

End Class
