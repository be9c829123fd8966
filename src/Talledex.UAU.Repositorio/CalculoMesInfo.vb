' Holds a flat set of 51 values in protected backing fields, each read and written through an
' Overridable property of the same name minus the leading underscore, with no validation, rounding
' or computation anywhere in the class. Most numeric and date fields are Nullable while their
' properties expose the plain type, so such a getter works only after its value has been assigned,
' either one by one or all at once through the long constructor. ColumnNames lazily builds and
' then reuses one helper object per instance. The AutoDual class interface attribute makes the
' public members reachable from COM clients through both early and late binding.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Objetivo: Representar a tabela Calculo_Mes
''' </summary>

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CalculoMesInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' These fields are Protected rather than Private. A subclass can therefore read or write them
    ''' directly and, for the Nullable ones, test HasValue, which outside callers cannot do because
    ''' the properties expose only the underlying type. If a subclass writes Nothing directly, the
    ''' matching getter throws again.
    ''' </summary>
    Protected _NumCapRH_CalM As Integer
    ''' <summary>
    ''' Non-nullable, so without assignment it holds DateTime.MinValue rather than an empty marker,
    ''' and its getter never throws.
    ''' </summary>
    Protected _DataFolha_CalM As DateTime
    ''' <summary>
    ''' Starts with HasValue False, and the NumFunc_CalM getter reads .Value. It therefore raises
    ''' InvalidOperationException until a value has been set: New CalculoMesInfo().NumFunc_CalM
    ''' throws, while NumCapRH_CalM on the same object returns 0.
    ''' </summary>
    Protected _NumFunc_CalM As Nullable(Of Integer)
    ''' <summary>
    ''' Plain Double defaulting to 0.0, unlike the Nullable amounts around it, so an unassigned
    ''' value here cannot be told apart from a real zero.
    ''' </summary>
    Protected _QtdeHora_CalM As Double
    Protected _ValorProvento_CalM As Nullable(Of Double)
    Protected _ValorDesconto_CalM As Nullable(Of Double)
    Protected _ValorLiquido_CalM As Nullable(Of Double)
    Protected _ValorFgts_CalM As Nullable(Of Double)
    Protected _ValorTribFgts_CalM As Nullable(Of Double)
    Protected _ValorTribInss_CalM As Nullable(Of Double)
    Protected _ValorTribIrrf_CalM As Nullable(Of Double)
    Protected _ValorTribIrrfF_CalM As Nullable(Of Double)
    Protected _ValorTribInssF_CalM As Nullable(Of Double)
    Protected _ValorTribInssD_CalM As Nullable(Of Double)
    Protected _ValorTribIrrfD_CalM As Nullable(Of Double)
    Protected _ValorTribFgtsD_CalM As Nullable(Of Double)
    ''' <summary>
    ''' String fields start as Nothing and are stored exactly as given, with no trimming or length
    ''' check, so readers must handle a Nothing result.
    ''' </summary>
    Protected _CodSitF_CalM As String
    ''' <summary>
    ''' The property accepts only 0 to 255. Under Option Strict an Integer must first be converted
    ''' with CByte, and CByte(300) raises OverflowException before the setter runs.
    ''' </summary>
    Protected _NumCotaSalFam_CalM As Nullable(Of Byte)
    Protected _NumFalta_CalM As Nullable(Of Double)
    Protected _PorcAliqIrrf_CalM As Nullable(Of Double)
    Protected _ValorDepIrrf_CalM As Nullable(Of Double)
    Protected _ValorDespMedIrrf_CalM As Nullable(Of Double)
    Protected _QtdeHExtra_CalM As Double
    Protected _ValorRemuneracao_CalM As Nullable(Of Double)
    Protected _UsrCad_CalM As String
    Protected _DataCad_CalM As Nullable(Of DateTime)
    ''' <summary>
    ''' The Short range is -32768 to 32767, and an Integer source needs an explicit CShort, which
    ''' throws for values outside that range.
    ''' </summary>
    Protected _Empresa_CalM As Nullable(Of Short)
    Protected _Obra_CalM As String
    Protected _ValorBruto_CalM As Nullable(Of Double)
    Protected _CEIObra_CalM As String
    Protected _QtdeRemuneracao_CalM As Nullable(Of Short)
    Protected _PorcAliqInss_CalM As Nullable(Of Double)
    Protected _NumProc_CalM As Nullable(Of Integer)
    ''' <summary>
    ''' A Nullable Boolean whose getter throws while unset, so False is reported only after False
    ''' has actually been assigned.
    ''' </summary>
    Protected _LancManual_CalM As Nullable(Of Boolean)
    Protected _EmpresaProc_CalM As Nullable(Of Short)
    Protected _ObraProc_CalM As String
    Protected _DataPgto_CalM As Nullable(Of DateTime)
    Protected _ValorProvRemuneracao_CalM As Nullable(Of Double)
    Protected _ValorDescRemuneracao_CalM As Nullable(Of Double)
    Protected _ValorFgtsD_CalM As Nullable(Of Double)
    Protected _CAP_CalM As String
    ''' <summary>
    ''' DataPrevistaPgto is a plain DateTime while DataPgto above is Nullable, so this one reads
    ''' DateTime.MinValue when unassigned and the other throws.
    ''' </summary>
    Protected _DataPrevistaPgto_CalM As DateTime
    Protected _ValSalBase_CalM As Double
    Protected _CodCargo_CalM As String
    Protected _CodDep_CalM As String
    ''' <summary>
    ''' Plain Byte defaulting to 0, whereas IndicaCalculoIRRF_CalM further down is Nullable and
    ''' throws until set.
    ''' </summary>
    Protected _Reintegrado_CalM As Byte
    Protected _BaseBrutaIRRF_CalM As Nullable(Of Double)
    Protected _VlrDedIRRFPensao_CalM As Nullable(Of Double)
    Protected _IndicaCalculoIRRF_CalM As Nullable(Of Byte)
    Protected _BaseBrutaIRRFDifFerias_CalM As Nullable(Of Double)
    Protected _VlrDedIRRFPensaoDifFerias_CalM As Nullable(Of Double)


    ''' <summary>
    ''' Leaves every field at its type default: value-type fields at zero or DateTime.MinValue,
    ''' strings at Nothing, and every Nullable field without a value. Only the getters of
    ''' non-nullable fields are readable straight away.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Takes one non-nullable argument per field in declaration order, so after it returns every
    ''' Nullable field has HasValue True and no getter throws. String arguments are stored as
    ''' passed, Nothing included. Because every argument is required, a value that should stay unset
    ''' cannot be expressed here; that needs the parameterless constructor plus individual setters.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_CalM As Integer, ByVal DataFolha_CalM As DateTime, ByVal NumFunc_CalM As Integer, ByVal QtdeHora_CalM As Double, ByVal ValorProvento_CalM As Double, _
                   ByVal ValorDesconto_CalM As Double, ByVal ValorLiquido_CalM As Double, ByVal ValorFgts_CalM As Double, ByVal ValorTribFgts_CalM As Double, _
                   ByVal ValorTribInss_CalM As Double, ByVal ValorTribIrrf_CalM As Double, ByVal ValorTribIrrfF_CalM As Double, ByVal ValorTribInssF_CalM As Double, _
                   ByVal ValorTribInssD_CalM As Double, ByVal ValorTribIrrfD_CalM As Double, ByVal ValorTribFgtsD_CalM As Double, ByVal CodSitF_CalM As String, _
                   ByVal NumCotaSalFam_CalM As Byte, ByVal NumFalta_CalM As Double, ByVal PorcAliqIrrf_CalM As Double, ByVal ValorDepIrrf_CalM As Double, _
                   ByVal ValorDespMedIrrf_CalM As Double, ByVal QtdeHExtra_CalM As Double, ByVal ValorRemuneracao_CalM As Double, ByVal UsrCad_CalM As String, _
                   ByVal DataCad_CalM As DateTime, ByVal Empresa_CalM As Short, ByVal Obra_CalM As String, ByVal ValorBruto_CalM As Double, _
                   ByVal CEIObra_CalM As String, ByVal QtdeRemuneracao_CalM As Short, ByVal PorcAliqInss_CalM As Double, ByVal NumProc_CalM As Integer, _
                   ByVal LancManual_CalM As Boolean, ByVal EmpresaProc_CalM As Short, ByVal ObraProc_CalM As String, ByVal DataPgto_CalM As DateTime, _
                   ByVal ValorProvRemuneracao_CalM As Double, ByVal ValorDescRemuneracao_CalM As Double, ByVal ValorFgtsD_CalM As Double, ByVal CAP_CalM As String, _
                   ByVal DataPrevistaPgto_CalM As DateTime, ByVal ValSalBase_CalM As Double, ByVal CodCargo_CalM As String, ByVal CodDep_CalM As String, _
                   ByVal Reintegrado_CalM As Byte, ByVal BaseBrutaIRRF_CalM As Double, ByVal VlrDedIRRFPensao_CalM As Double, ByVal IndicaCalculoIRRF_CalM As Byte, _
                   ByVal BaseBrutaIRRFDifFerias_CalM As Double, ByVal VlrDedIRRFPensaoDifFerias_CalM As Double)

        ' Parameters share the property names and VB names are case-insensitive, so inside this
        ' constructor the unqualified name is the parameter and Me. is what routes the assignment
        ' to the property. Each assignment goes through an Overridable setter, so a subclass
        ' override runs during base construction, before the subclass's own constructor body.
        Me.NumCapRH_CalM = NumCapRH_CalM
        Me.DataFolha_CalM = DataFolha_CalM
        ' The Integer argument widens implicitly into Nullable(Of Integer) through the setter,
        ' giving HasValue True even when the value is 0.
        Me.NumFunc_CalM = NumFunc_CalM
        Me.QtdeHora_CalM = QtdeHora_CalM
        Me.ValorProvento_CalM = ValorProvento_CalM
        Me.ValorDesconto_CalM = ValorDesconto_CalM
        Me.ValorLiquido_CalM = ValorLiquido_CalM
        Me.ValorFgts_CalM = ValorFgts_CalM
        Me.ValorTribFgts_CalM = ValorTribFgts_CalM
        Me.ValorTribInss_CalM = ValorTribInss_CalM
        Me.ValorTribIrrf_CalM = ValorTribIrrf_CalM
        Me.ValorTribIrrfF_CalM = ValorTribIrrfF_CalM
        Me.ValorTribInssF_CalM = ValorTribInssF_CalM
        Me.ValorTribInssD_CalM = ValorTribInssD_CalM
        Me.ValorTribIrrfD_CalM = ValorTribIrrfD_CalM
        Me.ValorTribFgtsD_CalM = ValorTribFgtsD_CalM
        Me.CodSitF_CalM = CodSitF_CalM
        Me.NumCotaSalFam_CalM = NumCotaSalFam_CalM
        Me.NumFalta_CalM = NumFalta_CalM
        Me.PorcAliqIrrf_CalM = PorcAliqIrrf_CalM
        Me.ValorDepIrrf_CalM = ValorDepIrrf_CalM
        Me.ValorDespMedIrrf_CalM = ValorDespMedIrrf_CalM
        Me.QtdeHExtra_CalM = QtdeHExtra_CalM
        Me.ValorRemuneracao_CalM = ValorRemuneracao_CalM
        Me.UsrCad_CalM = UsrCad_CalM
        Me.DataCad_CalM = DataCad_CalM
        Me.Empresa_CalM = Empresa_CalM
        Me.Obra_CalM = Obra_CalM
        Me.ValorBruto_CalM = ValorBruto_CalM
        Me.CEIObra_CalM = CEIObra_CalM
        Me.QtdeRemuneracao_CalM = QtdeRemuneracao_CalM
        Me.PorcAliqInss_CalM = PorcAliqInss_CalM
        Me.NumProc_CalM = NumProc_CalM
        Me.LancManual_CalM = LancManual_CalM
        Me.EmpresaProc_CalM = EmpresaProc_CalM
        Me.ObraProc_CalM = ObraProc_CalM
        Me.DataPgto_CalM = DataPgto_CalM
        Me.ValorProvRemuneracao_CalM = ValorProvRemuneracao_CalM
        Me.ValorDescRemuneracao_CalM = ValorDescRemuneracao_CalM
        Me.ValorFgtsD_CalM = ValorFgtsD_CalM
        Me.CAP_CalM = CAP_CalM
        Me.DataPrevistaPgto_CalM = DataPrevistaPgto_CalM
        Me.ValSalBase_CalM = ValSalBase_CalM
        Me.CodCargo_CalM = CodCargo_CalM
        Me.CodDep_CalM = CodDep_CalM
        Me.Reintegrado_CalM = Reintegrado_CalM
        Me.BaseBrutaIRRF_CalM = BaseBrutaIRRF_CalM
        Me.VlrDedIRRFPensao_CalM = VlrDedIRRFPensao_CalM
        Me.IndicaCalculoIRRF_CalM = IndicaCalculoIRRF_CalM
        Me.BaseBrutaIRRFDifFerias_CalM = BaseBrutaIRRFDifFerias_CalM
        Me.VlrDedIRRFPensaoDifFerias_CalM = VlrDedIRRFPensaoDifFerias_CalM

    End Sub

    ''' <summary>
    ''' Each property below only returns or replaces its backing field, with no range check or
    ''' change notification. All are Overridable, so a subclass may add such behaviour.
    ''' </summary>
    Public Overridable Property NumCapRH_CalM() As Integer
        Get
            Return _NumCapRH_CalM
        End Get
        Set(ByVal Value As Integer)
            Me._NumCapRH_CalM = Value
        End Set
    End Property

    Public Overridable Property DataFolha_CalM() As DateTime
        Get
            Return _DataFolha_CalM
        End Get
        Set(ByVal Value As DateTime)
            Me._DataFolha_CalM = Value
        End Set
    End Property

    Public Overridable Property NumFunc_CalM() As Integer
        Get
            ' Reads .Value, so this throws InvalidOperationException while _NumFunc_CalM is unset;
            ' there is no fallback default.
            Return _NumFunc_CalM.Value
        End Get
        Set(ByVal Value As Integer)
            ' Any assigned Integer, 0 included, produces a Nullable with HasValue True, and this
            ' property cannot return the field to an unset state.
            Me._NumFunc_CalM = Value
        End Set
    End Property

    Public Overridable Property QtdeHora_CalM() As Double
        Get
            Return _QtdeHora_CalM
        End Get
        Set(ByVal Value As Double)
            Me._QtdeHora_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorProvento_CalM() As Double
        Get
            ' After New CalculoMesInfo() this raises InvalidOperationException, while after
            ' ValorProvento_CalM = 1500.0 it returns 1500.0.
            Return _ValorProvento_CalM.Value
        End Get
        Set(ByVal Value As Double)
            ' Assigning Nothing to this Double property passes 0.0, the Double default, so the
            ' field becomes a set zero rather than empty.
            Me._ValorProvento_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorDesconto_CalM() As Double
        Get
            Return _ValorDesconto_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorDesconto_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorLiquido_CalM() As Double
        Get
            ' Stored as the Double supplied, unrounded, and nothing here relates it to
            ' ValorProvento_CalM or ValorDesconto_CalM, so any agreement between them is up to
            ' whoever sets them.
            Return _ValorLiquido_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorLiquido_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorFgts_CalM() As Double
        Get
            Return _ValorFgts_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorFgts_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorTribFgts_CalM() As Double
        Get
            Return _ValorTribFgts_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorTribFgts_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorTribInss_CalM() As Double
        Get
            Return _ValorTribInss_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorTribInss_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorTribIrrf_CalM() As Double
        Get
            Return _ValorTribIrrf_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorTribIrrf_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorTribIrrfF_CalM() As Double
        Get
            Return _ValorTribIrrfF_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorTribIrrfF_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorTribInssF_CalM() As Double
        Get
            Return _ValorTribInssF_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorTribInssF_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorTribInssD_CalM() As Double
        Get
            Return _ValorTribInssD_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorTribInssD_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorTribIrrfD_CalM() As Double
        Get
            Return _ValorTribIrrfD_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorTribIrrfD_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorTribFgtsD_CalM() As Double
        Get
            Return _ValorTribFgtsD_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorTribFgtsD_CalM = Value
        End Set
    End Property

    Public Overridable Property CodSitF_CalM() As String
        Get
            ' Returns the stored reference unchanged, possibly Nothing, unlike the Nullable
            ' getters, which throw instead of returning an empty value.
            Return _CodSitF_CalM
        End Get
        Set(ByVal Value As String)
            Me._CodSitF_CalM = Value
        End Set
    End Property

    Public Overridable Property NumCotaSalFam_CalM() As Byte
        Get
            Return _NumCotaSalFam_CalM.Value
        End Get
        Set(ByVal Value As Byte)
            Me._NumCotaSalFam_CalM = Value
        End Set
    End Property

    Public Overridable Property NumFalta_CalM() As Double
        Get
            Return _NumFalta_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._NumFalta_CalM = Value
        End Set
    End Property

    Public Overridable Property PorcAliqIrrf_CalM() As Double
        Get
            Return _PorcAliqIrrf_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._PorcAliqIrrf_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorDepIrrf_CalM() As Double
        Get
            Return _ValorDepIrrf_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorDepIrrf_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorDespMedIrrf_CalM() As Double
        Get
            Return _ValorDespMedIrrf_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorDespMedIrrf_CalM = Value
        End Set
    End Property

    Public Overridable Property QtdeHExtra_CalM() As Double
        Get
            ' Plain Double backing, so this getter always returns, giving 0.0 before assignment.
            Return _QtdeHExtra_CalM
        End Get
        Set(ByVal Value As Double)
            Me._QtdeHExtra_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorRemuneracao_CalM() As Double
        Get
            Return _ValorRemuneracao_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorRemuneracao_CalM = Value
        End Set
    End Property

    Public Overridable Property UsrCad_CalM() As String
        Get
            Return _UsrCad_CalM
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_CalM = Value
        End Set
    End Property

    Public Overridable Property DataCad_CalM() As DateTime
        Get
            ' Throws while unset, so a fresh instance has no readable DataCad_CalM even though
            ' DataFolha_CalM reads DateTime.MinValue.
            Return _DataCad_CalM.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_CalM = Value
        End Set
    End Property

    Public Overridable Property Empresa_CalM() As Short
        Get
            Return _Empresa_CalM.Value
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_CalM = Value
        End Set
    End Property

    Public Overridable Property Obra_CalM() As String
        Get
            Return _Obra_CalM
        End Get
        Set(ByVal Value As String)
            Me._Obra_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorBruto_CalM() As Double
        Get
            Return _ValorBruto_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorBruto_CalM = Value
        End Set
    End Property

    Public Overridable Property CEIObra_CalM() As String
        Get
            Return _CEIObra_CalM
        End Get
        Set(ByVal Value As String)
            Me._CEIObra_CalM = Value
        End Set
    End Property

    Public Overridable Property QtdeRemuneracao_CalM() As Short
        Get
            ' The Short type already limits what can be stored, so a value such as 40000 can never
            ' reach this field.
            Return _QtdeRemuneracao_CalM.Value
        End Get
        Set(ByVal Value As Short)
            Me._QtdeRemuneracao_CalM = Value
        End Set
    End Property

    Public Overridable Property PorcAliqInss_CalM() As Double
        Get
            Return _PorcAliqInss_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._PorcAliqInss_CalM = Value
        End Set
    End Property

    Public Overridable Property NumProc_CalM() As Integer
        Get
            Return _NumProc_CalM.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumProc_CalM = Value
        End Set
    End Property

    Public Overridable Property LancManual_CalM() As Boolean
        Get
            ' Reports True or False only after assignment; an unset value throws rather than
            ' reading as False.
            Return _LancManual_CalM.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._LancManual_CalM = Value
        End Set
    End Property

    Public Overridable Property EmpresaProc_CalM() As Short
        Get
            Return _EmpresaProc_CalM.Value
        End Get
        Set(ByVal Value As Short)
            Me._EmpresaProc_CalM = Value
        End Set
    End Property

    Public Overridable Property ObraProc_CalM() As String
        Get
            Return _ObraProc_CalM
        End Get
        Set(ByVal Value As String)
            Me._ObraProc_CalM = Value
        End Set
    End Property

    Public Overridable Property DataPgto_CalM() As DateTime
        Get
            ' Nullable DateTime read through .Value, so an unset value throws instead of returning
            ' DateTime.MinValue.
            Return _DataPgto_CalM.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataPgto_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorProvRemuneracao_CalM() As Double
        Get
            Return _ValorProvRemuneracao_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorProvRemuneracao_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorDescRemuneracao_CalM() As Double
        Get
            Return _ValorDescRemuneracao_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorDescRemuneracao_CalM = Value
        End Set
    End Property

    Public Overridable Property ValorFgtsD_CalM() As Double
        Get
            Return _ValorFgtsD_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorFgtsD_CalM = Value
        End Set
    End Property

    Public Overridable Property CAP_CalM() As String
        Get
            Return _CAP_CalM
        End Get
        Set(ByVal Value As String)
            Me._CAP_CalM = Value
        End Set
    End Property

    Public Overridable Property DataPrevistaPgto_CalM() As DateTime
        Get
            ' Non-nullable, so this getter returns DateTime.MinValue for an instance that was
            ' never given a value.
            Return _DataPrevistaPgto_CalM
        End Get
        Set(ByVal Value As DateTime)
            Me._DataPrevistaPgto_CalM = Value
        End Set
    End Property

    Public Overridable Property ValSalBase_CalM() As Double
        Get
            Return _ValSalBase_CalM
        End Get
        Set(ByVal Value As Double)
            Me._ValSalBase_CalM = Value
        End Set
    End Property

    Public Overridable Property CodCargo_CalM() As String
        Get
            Return _CodCargo_CalM
        End Get
        Set(ByVal Value As String)
            Me._CodCargo_CalM = Value
        End Set
    End Property

    Public Overridable Property CodDep_CalM() As String
        Get
            Return _CodDep_CalM
        End Get
        Set(ByVal Value As String)
            Me._CodDep_CalM = Value
        End Set
    End Property

    Public Overridable Property Reintegrado_CalM() As Byte
        Get
            Return _Reintegrado_CalM
        End Get
        Set(ByVal Value As Byte)
            Me._Reintegrado_CalM = Value
        End Set
    End Property

    Public Overridable Property BaseBrutaIRRF_CalM() As Double
        Get
            Return _BaseBrutaIRRF_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._BaseBrutaIRRF_CalM = Value
        End Set
    End Property

    Public Overridable Property VlrDedIRRFPensao_CalM() As Double
        Get
            Return _VlrDedIRRFPensao_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._VlrDedIRRFPensao_CalM = Value
        End Set
    End Property

    Public Overridable Property IndicaCalculoIRRF_CalM() As Byte
        Get
            ' Read through .Value, unlike Reintegrado_CalM, so it throws until a value from 0 to
            ' 255 has been set.
            Return _IndicaCalculoIRRF_CalM.Value
        End Get
        Set(ByVal Value As Byte)
            Me._IndicaCalculoIRRF_CalM = Value
        End Set
    End Property

    Public Overridable Property BaseBrutaIRRFDifFerias_CalM() As Double
        Get
            Return _BaseBrutaIRRFDifFerias_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._BaseBrutaIRRFDifFerias_CalM = Value
        End Set
    End Property

    Public Overridable Property VlrDedIRRFPensaoDifFerias_CalM() As Double
        Get
            ' Like the other Nullable getters, this has no HasValue check. On an instance built
            ' with the parameterless constructor, it must be assigned before it is read.
            Return _VlrDedIRRFPensaoDifFerias_CalM.Value
        End Get
        Set(ByVal Value As Double)
            Me._VlrDedIRRFPensaoDifFerias_CalM = Value
        End Set
    End Property

    ''' <summary>
    ''' Cache for the object ColumnNames returns. It starts as Nothing and is filled on the first
    ''' call, one per CalculoMesInfo instance.
    ''' </summary>
    Private bda As _CalculoMes.CalculoMesColumnNames

    ''' <summary>
    ''' Creates the _CalculoMes.CalculoMesColumnNames object on the first call and returns that same
    ''' object on every later call for this instance. Callers therefore share one object, and any
    ''' change one makes to it is seen by the rest. Separate CalculoMesInfo instances each get their
    ''' own.
    ''' </summary>
    Public Function ColumnNames() As _CalculoMes.CalculoMesColumnNames
        If (bda Is Nothing) Then
            ' Reached only while bda is Nothing, that is, on the first call for this instance.
            bda = New _CalculoMes.CalculoMesColumnNames
        End If
        ' Returns the cached reference, which is never Nothing once this point is reached.
        Return bda
    End Function

End Class
