' Describes one table's columns for the data-access layer in three forms. WhereClause hands out a
' query filter parameter for each column. ColumnNames gives each column's name as a string
' constant, and the private MyFields holds one UAUADODB.Field slot per column. WhereClause builds
' its parameters lazily: each column property takes its WhereParameter from a single
' TearOffWhereParameter, created on first need, and caches it in a _W slot. No call order is
' required in WhereClause, because each of its properties creates what it needs on first read. The
' lists use the same column order and spelling, including the mixed _DTer and _Dter suffixes.
Imports System.Data.SqlClient

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _DecimoTerceiro
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class DecimoTerceiroColumnNames
    End Class

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' Binds this filter set to one business entity. The reference is set only here and is
        ''' never reassigned in this class.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            ' The argument is stored as given and no check for Nothing is made, so a WhereClause
            ' can be constructed without an entity.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Shared source for the per-column filter parameters below. It is created on first
        ''' read and then reused, so every column property draws from the same
        ''' TearOffWhereParameter instance tied to this WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Example: a first read of NumCapRH_DTer finds _tearOff is Nothing and creates it.
                ' A later read of DataFolha_DTer finds it already set and skips creation, so both
                ' parameters come from that one instance.
                If _tearOff Is Nothing Then
                    ' Passing Me ties the tear-off to this WhereClause, so each WhereClause
                    ' has its own separate set of parameters.
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                ' Every read after the first returns the same reference, so a caller may keep it
                ' in a local instead of reading the property again.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read takes the parameter from TearOff and caches it, so later reads return
        ''' that same object. Conditions set through one reference are seen through every other
        ''' read of this property. The column properties that follow use the same pattern.
        ''' </summary>
        Public ReadOnly Property NumCapRH_DTer() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The slot is tested only against Nothing, so once it is filled this getter does
                ' not consult TearOff again for this WhereClause.
                If _NumCapRH_DTer_W Is Nothing Then
                    ' Reading TearOff here also creates it if needed, so column properties can
                    ' be read in any order without setup.
                    _NumCapRH_DTer_W = TearOff.NumCapRH_DTer
                End If
                Return _NumCapRH_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' Filter parameter for the DataFolha_DTer column. It is served from _DataFolha_DTer_W with
        ''' the same lazy caching as NumCapRH_DTer.
        ''' </summary>
        Public ReadOnly Property DataFolha_DTer() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The first read finds the slot empty and fills it. Every later read falls
                ' straight through to the return.
                If _DataFolha_DTer_W Is Nothing Then
                    ' TearOffWhereParameter must expose a member with this name for the code to
                    ' compile. VB binds it at compile time, ignoring case.
                    _DataFolha_DTer_W = TearOff.DataFolha_DTer
                End If
                ' Hands back the cached parameter, so a condition set on it earlier is still
                ' present.
                Return _DataFolha_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' Filter parameter for the Empresa_DTer column. The property, its slot and the TearOff
        ''' member all carry the same column name.
        ''' </summary>
        Public ReadOnly Property Empresa_DTer() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Empresa_DTer_W Is Nothing Then
                    ' Only the first read reaches TearOff. Later reads return the cached slot.
                    _Empresa_DTer_W = TearOff.Empresa_DTer
                End If
                Return _Empresa_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' Filter parameter for the Obra_DTer column, cached in _Obra_DTer_W on first read.
        ''' </summary>
        Public ReadOnly Property Obra_DTer() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Obra_DTer_W Is Nothing Then
                    ' Reading TearOff here may be the call that first creates the shared
                    ' TearOffWhereParameter.
                    _Obra_DTer_W = TearOff.Obra_DTer
                End If
                Return _Obra_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' Filter parameter for the ValBruto_DTer column, following the same check, fill and return
        ''' steps.
        ''' </summary>
        Public ReadOnly Property ValBruto_DTer() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBruto_DTer_W Is Nothing Then
                    ' The value taken from TearOff is stored before it is returned, so the
                    ' property and the slot hold the same object afterwards.
                    _ValBruto_DTer_W = TearOff.ValBruto_DTer
                End If
                Return _ValBruto_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' Filter parameter for the ValProvento_DTer column, cached in _ValProvento_DTer_W.
        ''' </summary>
        Public ReadOnly Property ValProvento_DTer() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValProvento_DTer_W Is Nothing Then
                    ' TearOff.ValProvento_DTer is read at most once per WhereClause through this
                    ' property.
                    _ValProvento_DTer_W = TearOff.ValProvento_DTer
                End If
                ' Returns the cached slot, which is no longer Nothing once the branch above has
                ' run.
                Return _ValProvento_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, listed in the same order as ColumnNames and named after
        ''' the column with a _W suffix, keeping each column's suffix casing. Each slot stays
        ''' Nothing until its property is first read.
        ''' </summary>
        Private _NumCapRH_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataFolha_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Empresa_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Obra_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBruto_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValProvento_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' The slot names keep the _DTer casing through ValFgts_DTer, matching the first constants
        ''' in ColumnNames.
        ''' </summary>
        Private _ValDesconto_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValLiquido_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValFgts_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' From here the slot names switch to the _Dter casing, mirroring
        ''' ColumnNames.ValTribFgts_Dter. VB identifiers ignore case, so the casing matters to
        ''' readers, not to the compiler.
        ''' </summary>
        Private _ValTribFgts_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValTribInss_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValTribIrrf_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcAliqIrrf_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' PorcAliqInss_Dter_W sits next to PorcAliqIrrf_Dter_W in the same order as their
        ''' ColumnNames constants.
        ''' </summary>
        Private _PorcAliqInss_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValDepIrrf_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeHExtra_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValRemuneracao_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' QtdeRemuneracao_Dter_W follows ValRemuneracao_Dter_W, as in the column list.
        ''' </summary>
        Private _QtdeRemuneracao_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrCad_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCad_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumProc_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' LancManual_DTer_W returns to the _DTer casing in the middle of the _Dter run, matching
        ''' its ColumnNames constant.
        ''' </summary>
        Private _LancManual_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _EmpresaProc_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ObraProc_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataPgto_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' CAP_Dter keeps its uppercase prefix in the slot name, as it does in the column constant.
        ''' </summary>
        Private _CAP_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataPrevistaPgto_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' ValSalBase_DTer_W begins a second run of _DTer names, which lasts through
        ''' Reintegrado_DTer_W.
        ''' </summary>
        Private _ValSalBase_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DescontaFaltas_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodCargo_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumFunc_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodDep_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' Reintegrado_DTer_W is the last _DTer slot. The three after it use _Dter.
        ''' </summary>
        Private _Reintegrado_DTer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _BaseBrutaIRRF_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlrDedIRRFPensao_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' Slot for IndicaCalculoIRRF_Dter, the final column in the shared order.
        ''' </summary>
        Private _IndicaCalculoIRRF_Dter_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Set only by the constructor. It is typed as Talledex.UAU.DAL.BusinessEntity, so an
        ''' instance of that type or of any type derived from it can be bound.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Backing field for TearOff. It stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class
#End Region	'Where Clause

#Region "ComVisible ColumnNames Class"
    ''' <summary>
    ''' ComVisible(False) keeps this class out of the COM type library even when the assembly is
    ''' exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value is identical to its name, so ColumnNames.X yields the column
        ''' name spelled exactly as here. These are Const, so the strings are compiled into
        ''' every assembly that uses them, and changing a value means rebuilding those callers
        ''' too.
        ''' </summary>
        Public Const NumCapRH_DTer As String = "NumCapRH_DTer"
        ''' <summary>
        ''' The constants keep the same order as WhereClause's slots and the MyFields holders, so a
        ''' column sits at the same position in each list.
        ''' </summary>
        Public Const DataFolha_DTer As String = "DataFolha_DTer"
        Public Const Empresa_DTer As String = "Empresa_DTer"
        Public Const Obra_DTer As String = "Obra_DTer"
        ''' <summary>
        ''' ValBruto_DTer is also the name that WhereClause's ValBruto_DTer property and its slot
        ''' are built from.
        ''' </summary>
        Public Const ValBruto_DTer As String = "ValBruto_DTer"
        Public Const ValProvento_DTer As String = "ValProvento_DTer"
        Public Const ValDesconto_DTer As String = "ValDesconto_DTer"
        Public Const ValLiquido_DTer As String = "ValLiquido_DTer"
        ''' <summary>
        ''' ValFgts_DTer ends the first run of _DTer names. The next constant starts the _Dter run.
        ''' </summary>
        Public Const ValFgts_DTer As String = "ValFgts_DTer"
        ''' <summary>
        ''' The suffix is _Dter here, unlike the _DTer columns above. Both casings appear
        ''' throughout this list, so copy a name exactly instead of inferring its suffix from a
        ''' neighbour.
        ''' </summary>
        Public Const ValTribFgts_Dter As String = "ValTribFgts_Dter"
        ''' <summary>
        ''' Because these are String constants, ColumnNames.ValTribInss_Dter can be used where VB
        ''' needs a constant expression, such as a Select Case label or an attribute argument.
        ''' </summary>
        Public Const ValTribInss_Dter As String = "ValTribInss_Dter"
        Public Const ValTribIrrf_Dter As String = "ValTribIrrf_Dter"
        Public Const PorcAliqIrrf_Dter As String = "PorcAliqIrrf_Dter"
        Public Const PorcAliqInss_Dter As String = "PorcAliqInss_Dter"
        ''' <summary>
        ''' ValDepIrrf_Dter keeps the _Dter suffix, as do the constants around it up to
        ''' NumProc_Dter.
        ''' </summary>
        Public Const ValDepIrrf_Dter As String = "ValDepIrrf_Dter"
        Public Const QtdeHExtra_Dter As String = "QtdeHExtra_Dter"
        Public Const ValRemuneracao_Dter As String = "ValRemuneracao_Dter"
        Public Const QtdeRemuneracao_Dter As String = "QtdeRemuneracao_Dter"
        Public Const UsrCad_Dter As String = "UsrCad_Dter"
        ''' <summary>
        ''' UsrCad_Dter and DataCad_Dter share the _Dter suffix. String.Equals with its default
        ''' ordinal comparison would treat DataCad_DTer as a different string.
        ''' </summary>
        Public Const DataCad_Dter As String = "DataCad_Dter"
        Public Const NumProc_Dter As String = "NumProc_Dter"
        ''' <summary>
        ''' LancManual_DTer uses _DTer even though its neighbours on both sides use _Dter.
        ''' </summary>
        Public Const LancManual_DTer As String = "LancManual_DTer"
        Public Const EmpresaProc_Dter As String = "EmpresaProc_Dter"
        Public Const ObraProc_Dter As String = "ObraProc_Dter"
        Public Const DataPgto_Dter As String = "DataPgto_Dter"
        ''' <summary>
        ''' CAP_Dter is written in capitals before the suffix, and its value string keeps that
        ''' casing.
        ''' </summary>
        Public Const CAP_Dter As String = "CAP_Dter"
        Public Const DataPrevistaPgto_Dter As String = "DataPrevistaPgto_Dter"
        ''' <summary>
        ''' From ValSalBase_DTer through Reintegrado_DTer the suffix is _DTer again, before the last
        ''' three return to _Dter.
        ''' </summary>
        Public Const ValSalBase_DTer As String = "ValSalBase_DTer"
        Public Const DescontaFaltas_DTer As String = "DescontaFaltas_DTer"
        Public Const CodCargo_DTer As String = "CodCargo_DTer"
        Public Const NumFunc_DTer As String = "NumFunc_DTer"
        Public Const CodDep_DTer As String = "CodDep_DTer"
        ''' <summary>
        ''' Reintegrado_DTer is the last _DTer constant in the list.
        ''' </summary>
        Public Const Reintegrado_DTer As String = "Reintegrado_DTer"
        Public Const BaseBrutaIRRF_Dter As String = "BaseBrutaIRRF_Dter"
        Public Const VlrDedIRRFPensao_Dter As String = "VlrDedIRRFPensao_Dter"
        ''' <summary>
        ''' IndicaCalculoIRRF_Dter is the final column, matching the last slot in WhereClause and
        ''' the last holder in MyFields.
        ''' </summary>
        Public Const IndicaCalculoIRRF_Dter As String = "IndicaCalculoIRRF_Dter"
    End Class
#End Region	'ComVisible ColumnNames Class

#Region "Properties Class"
    ''' <summary>
    ''' Holds one UAUADODB.Field per column, with property names matching the ColumnNames
    ''' constants. The class is Private, so only _DecimoTerceiro and the types nested in it can
    ''' reach these holders. Every holder starts as Nothing until something assigns it.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Backing field for the NumCapRH_DTer property. Each column in this class pairs a Private
        ''' field named with a leading underscore with a Public property without it.
        ''' </summary>
        Private _NumCapRH_DTer As UAUADODB.Field
        ''' <summary>
        ''' Plain pass-through accessor with no validation. Nothing can be assigned and is
        ''' returned unchanged, so readers must allow for an unset field. The other accessors in
        ''' this class behave the same way.
        ''' </summary>
        Public Property NumCapRH_DTer() As UAUADODB.Field
            Get
                ' Returns the stored Field unchanged. It is Nothing until the setter has run.
                Return _NumCapRH_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' A later assignment replaces the earlier Field, and nothing of the previous one
                ' is kept.
                _NumCapRH_DTer = value
            End Set
        End Property

        ''' <summary>
        ''' Holder pair for DataFolha_DTer, built the same way as NumCapRH_DTer.
        ''' </summary>
        Private _DataFolha_DTer As UAUADODB.Field
        Public Property DataFolha_DTer() As UAUADODB.Field
            Get
                Return _DataFolha_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataFolha_DTer = value
            End Set
        End Property

        Private _Empresa_DTer As UAUADODB.Field
        Public Property Empresa_DTer() As UAUADODB.Field
            Get
                Return _Empresa_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_DTer = value
            End Set
        End Property

        Private _Obra_DTer As UAUADODB.Field
        Public Property Obra_DTer() As UAUADODB.Field
            Get
                Return _Obra_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_DTer = value
            End Set
        End Property

        Private _ValBruto_DTer As UAUADODB.Field
        ''' <summary>
        ''' ValBruto_DTer accepts any UAUADODB.Field. No check ties the assigned Field to the column
        ''' it is named after.
        ''' </summary>
        Public Property ValBruto_DTer() As UAUADODB.Field
            Get
                Return _ValBruto_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValBruto_DTer = value
            End Set
        End Property

        Private _ValProvento_DTer As UAUADODB.Field
        Public Property ValProvento_DTer() As UAUADODB.Field
            Get
                Return _ValProvento_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValProvento_DTer = value
            End Set
        End Property

        Private _ValDesconto_DTer As UAUADODB.Field
        Public Property ValDesconto_DTer() As UAUADODB.Field
            Get
                Return _ValDesconto_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDesconto_DTer = value
            End Set
        End Property

        Private _ValLiquido_DTer As UAUADODB.Field
        Public Property ValLiquido_DTer() As UAUADODB.Field
            Get
                Return _ValLiquido_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValLiquido_DTer = value
            End Set
        End Property

        Private _ValFgts_DTer As UAUADODB.Field
        Public Property ValFgts_DTer() As UAUADODB.Field
            Get
                Return _ValFgts_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValFgts_DTer = value
            End Set
        End Property

        ''' <summary>
        ''' ValTribFgts_Dter holder. Its _Dter casing matches the ColumnNames constant, not the
        ''' _DTer holders above it.
        ''' </summary>
        Private _ValTribFgts_Dter As UAUADODB.Field
        Public Property ValTribFgts_Dter() As UAUADODB.Field
            Get
                Return _ValTribFgts_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValTribFgts_Dter = value
            End Set
        End Property

        Private _ValTribInss_Dter As UAUADODB.Field
        Public Property ValTribInss_Dter() As UAUADODB.Field
            Get
                Return _ValTribInss_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValTribInss_Dter = value
            End Set
        End Property

        Private _ValTribIrrf_Dter As UAUADODB.Field
        Public Property ValTribIrrf_Dter() As UAUADODB.Field
            Get
                Return _ValTribIrrf_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValTribIrrf_Dter = value
            End Set
        End Property

        Private _PorcAliqIrrf_Dter As UAUADODB.Field
        ''' <summary>
        ''' PorcAliqIrrf_Dter follows the same pass-through pattern. Reading it before any
        ''' assignment yields Nothing.
        ''' </summary>
        Public Property PorcAliqIrrf_Dter() As UAUADODB.Field
            Get
                Return _PorcAliqIrrf_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcAliqIrrf_Dter = value
            End Set
        End Property

        Private _PorcAliqInss_Dter As UAUADODB.Field
        Public Property PorcAliqInss_Dter() As UAUADODB.Field
            Get
                Return _PorcAliqInss_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcAliqInss_Dter = value
            End Set
        End Property

        Private _ValDepIrrf_Dter As UAUADODB.Field
        Public Property ValDepIrrf_Dter() As UAUADODB.Field
            Get
                Return _ValDepIrrf_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDepIrrf_Dter = value
            End Set
        End Property

        Private _QtdeHExtra_Dter As UAUADODB.Field
        Public Property QtdeHExtra_Dter() As UAUADODB.Field
            Get
                Return _QtdeHExtra_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _QtdeHExtra_Dter = value
            End Set
        End Property

        Private _ValRemuneracao_Dter As UAUADODB.Field
        Public Property ValRemuneracao_Dter() As UAUADODB.Field
            Get
                Return _ValRemuneracao_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValRemuneracao_Dter = value
            End Set
        End Property

        Private _QtdeRemuneracao_Dter As UAUADODB.Field
        ''' <summary>
        ''' QtdeRemuneracao_Dter holder. The getter and setter touch only _QtdeRemuneracao_Dter.
        ''' </summary>
        Public Property QtdeRemuneracao_Dter() As UAUADODB.Field
            Get
                Return _QtdeRemuneracao_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _QtdeRemuneracao_Dter = value
            End Set
        End Property

        Private _UsrCad_Dter As UAUADODB.Field
        Public Property UsrCad_Dter() As UAUADODB.Field
            Get
                Return _UsrCad_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrCad_Dter = value
            End Set
        End Property

        Private _DataCad_Dter As UAUADODB.Field
        Public Property DataCad_Dter() As UAUADODB.Field
            Get
                Return _DataCad_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_Dter = value
            End Set
        End Property

        Private _NumProc_Dter As UAUADODB.Field
        Public Property NumProc_Dter() As UAUADODB.Field
            Get
                Return _NumProc_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumProc_Dter = value
            End Set
        End Property

        ''' <summary>
        ''' LancManual_DTer keeps _DTer here too, matching ColumnNames rather than the _Dter names
        ''' around it.
        ''' </summary>
        Private _LancManual_DTer As UAUADODB.Field
        Public Property LancManual_DTer() As UAUADODB.Field
            Get
                Return _LancManual_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _LancManual_DTer = value
            End Set
        End Property

        Private _EmpresaProc_Dter As UAUADODB.Field
        Public Property EmpresaProc_Dter() As UAUADODB.Field
            Get
                Return _EmpresaProc_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _EmpresaProc_Dter = value
            End Set
        End Property

        Private _ObraProc_Dter As UAUADODB.Field
        Public Property ObraProc_Dter() As UAUADODB.Field
            Get
                Return _ObraProc_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObraProc_Dter = value
            End Set
        End Property

        Private _DataPgto_Dter As UAUADODB.Field
        Public Property DataPgto_Dter() As UAUADODB.Field
            Get
                Return _DataPgto_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataPgto_Dter = value
            End Set
        End Property

        ''' <summary>
        ''' CAP_Dter holder, spelled exactly as its ColumnNames constant.
        ''' </summary>
        Private _CAP_Dter As UAUADODB.Field
        Public Property CAP_Dter() As UAUADODB.Field
            Get
                Return _CAP_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CAP_Dter = value
            End Set
        End Property

        Private _DataPrevistaPgto_Dter As UAUADODB.Field
        Public Property DataPrevistaPgto_Dter() As UAUADODB.Field
            Get
                Return _DataPrevistaPgto_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataPrevistaPgto_Dter = value
            End Set
        End Property

        Private _ValSalBase_DTer As UAUADODB.Field
        ''' <summary>
        ''' ValSalBase_DTer opens the second run of _DTer holders, matching the column constants.
        ''' </summary>
        Public Property ValSalBase_DTer() As UAUADODB.Field
            Get
                Return _ValSalBase_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValSalBase_DTer = value
            End Set
        End Property

        Private _DescontaFaltas_DTer As UAUADODB.Field
        Public Property DescontaFaltas_DTer() As UAUADODB.Field
            Get
                Return _DescontaFaltas_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DescontaFaltas_DTer = value
            End Set
        End Property

        Private _CodCargo_DTer As UAUADODB.Field
        Public Property CodCargo_DTer() As UAUADODB.Field
            Get
                Return _CodCargo_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodCargo_DTer = value
            End Set
        End Property

        Private _NumFunc_DTer As UAUADODB.Field
        ''' <summary>
        ''' NumFunc_DTer holder. Assigning it has no effect on any other holder in this class.
        ''' </summary>
        Public Property NumFunc_DTer() As UAUADODB.Field
            Get
                Return _NumFunc_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumFunc_DTer = value
            End Set
        End Property

        Private _CodDep_DTer As UAUADODB.Field
        Public Property CodDep_DTer() As UAUADODB.Field
            Get
                Return _CodDep_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodDep_DTer = value
            End Set
        End Property

        Private _Reintegrado_DTer As UAUADODB.Field
        ''' <summary>
        ''' Reintegrado_DTer is the last holder using the _DTer casing.
        ''' </summary>
        Public Property Reintegrado_DTer() As UAUADODB.Field
            Get
                Return _Reintegrado_DTer
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Reintegrado_DTer = value
            End Set
        End Property

        ''' <summary>
        ''' BaseBrutaIRRF_Dter starts the closing run of _Dter holders.
        ''' </summary>
        Private _BaseBrutaIRRF_Dter As UAUADODB.Field
        Public Property BaseBrutaIRRF_Dter() As UAUADODB.Field
            Get
                Return _BaseBrutaIRRF_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _BaseBrutaIRRF_Dter = value
            End Set
        End Property

        Private _VlrDedIRRFPensao_Dter As UAUADODB.Field
        Public Property VlrDedIRRFPensao_Dter() As UAUADODB.Field
            Get
                Return _VlrDedIRRFPensao_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlrDedIRRFPensao_Dter = value
            End Set
        End Property

        Private _IndicaCalculoIRRF_Dter As UAUADODB.Field
        ''' <summary>
        ''' Holder for the final column. Its getter and setter follow the same pass-through pattern
        ''' as the rest.
        ''' </summary>
        Public Property IndicaCalculoIRRF_Dter() As UAUADODB.Field
            Get
                Return _IndicaCalculoIRRF_Dter
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Storing Nothing here clears the holder, so a later read returns Nothing again.
                _IndicaCalculoIRRF_Dter = value
            End Set
        End Property

    End Class
#End Region	'Properties Class

End Class
