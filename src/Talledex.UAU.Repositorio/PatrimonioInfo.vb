' Holds one record of _Pat values as a mutable object that COM clients can also use, filled either
' one property at a time or all at once through the long constructor. Each property only reads or
' writes its private backing field, with no validation, conversion or change notification. Many
' backing fields are Nullable while their properties are not, and those getters call .Value. On an
' instance from the parameterless constructor, each of those properties therefore throws
' InvalidOperationException until it has been assigned, while plain fields read as their type's
' default. ColumnNames lazily builds one column-name object per instance and reuses it afterwards.
Imports Talledex.UAU.DAL
''' <summary>
''' With AutoDual, COM gets a dual class interface whose layout follows the public members in
''' declaration order. Inserting, removing or reordering properties or methods in this class changes
''' that layout for any COM client bound early against it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class PatrimonioInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' An explicit parameterless constructor is needed because declaring the other constructor
    ''' stops VB from supplying one, and both COM activation and property-by-property filling depend
    ''' on it. Afterwards numbers are 0, Booleans False, strings Nothing and every Nullable field
    ''' empty.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Writes each argument through its Overridable property rather than its backing field, so a
    ''' setter overridden in a derived class runs here, before that class's own constructor body.
    ''' Date parameters have no absent state: passing Nothing arrives as #1/1/0001 12:00:00 AM# and
    ''' is stored as a present value. So once these base setters have run, every Nullable field
    ''' holds a value and no base getter throws.
    ''' </summary>
    Sub New(ByVal Num_Pat As Integer, ByVal Empresa_Pat As Short, ByVal Obra_Pat As String, ByVal NumProc_Pat As Integer, ByVal CodIns_Pat As String, ByVal CodPat_Pat As String, ByVal DataAquis_Pat As Date, ByVal PrecoLoc_Pat As Double, ByVal CodDeprec_Pat As String, ByVal TempoMinLoc_Pat As Short, ByVal Status_Pat As Byte, ByVal Anexos_Pat As Byte, ByVal UsrFurt_Pat As String, ByVal DataCadFurt_Pat As Date, ByVal ObsFurt_Pat As String, ByVal CodMarca_Pat As String, ByVal CapDep_Pat As String, ByVal DataVenda_Pat As Date, ByVal DataDescarte_Pat As Date, ByVal UsrVenda_Pat As String, ByVal UsrDescarte_Pat As String, ByVal CodLocArm_Pat As String, ByVal Complemento_Pat As String, ByVal CodEstCons_Pat As String, ByVal ValPrecoUnit_Pat As Double, ByVal CapFinal_Pat As String, ByVal IndUtilizacaoBem_pat As Byte, ByVal PrecoLocImprodutivo_Pat As Double, ByVal NumVen_Pat As Integer, ByVal ValorVen_Pat As Double, ByVal DataAlt_Pat As Date, ByVal UsrAlt_Pat As String, ByVal AprovDesap_Pat As Byte, ByVal DataAprov_Pat As Date, ByVal UsrAprov_Pat As String, ByVal Peso_Pat As Double, ByVal Altura_Pat As Double, ByVal Largura_Pat As Double, ByVal Depreciar_Pat As Boolean, ByVal NumMscPlc_Pat As Short, ByVal AnoPlc_Pat As Short, ByVal ContaPlc_Pat As String, ByVal ItemEssencial_pat As Boolean)
        ' Me. is required on each of these lines because every parameter has the same name as its
        ' property. An unqualified Num_Pat here means the parameter, so dropping Me. would assign
        ' the parameter to itself and leave the property unset.
        Me.Num_Pat = Num_Pat
        Me.Empresa_Pat = Empresa_Pat
        Me.Obra_Pat = Obra_Pat
        Me.NumProc_Pat = NumProc_Pat
        Me.CodIns_Pat = CodIns_Pat
        Me.CodPat_Pat = CodPat_Pat
        Me.DataAquis_Pat = DataAquis_Pat
        Me.PrecoLoc_Pat = PrecoLoc_Pat
        Me.CodDeprec_Pat = CodDeprec_Pat
        Me.TempoMinLoc_Pat = TempoMinLoc_Pat
        Me.Status_Pat = Status_Pat
        Me.Anexos_Pat = Anexos_Pat
        Me.UsrFurt_Pat = UsrFurt_Pat
        Me.DataCadFurt_Pat = DataCadFurt_Pat
        Me.ObsFurt_Pat = ObsFurt_Pat
        Me.CodMarca_Pat = CodMarca_Pat
        Me.CapDep_Pat = CapDep_Pat
        Me.DataVenda_Pat = DataVenda_Pat
        Me.DataDescarte_Pat = DataDescarte_Pat
        Me.UsrVenda_Pat = UsrVenda_Pat
        Me.UsrDescarte_Pat = UsrDescarte_Pat
        Me.CodLocArm_Pat = CodLocArm_Pat
        Me.Complemento_Pat = Complemento_Pat
        Me.CodEstCons_Pat = CodEstCons_Pat
        Me.ValPrecoUnit_Pat = ValPrecoUnit_Pat
        Me.CapFinal_Pat = CapFinal_Pat
        Me.IndUtilizacaoBem_pat = IndUtilizacaoBem_pat
        Me.PrecoLocImprodutivo_Pat = PrecoLocImprodutivo_Pat
        Me.NumVen_Pat = NumVen_Pat
        Me.ValorVen_Pat = ValorVen_Pat
        Me.DataAlt_Pat = DataAlt_Pat
        Me.UsrAlt_Pat = UsrAlt_Pat
        Me.AprovDesap_Pat = AprovDesap_Pat
        Me.DataAprov_Pat = DataAprov_Pat
        Me.UsrAprov_Pat = UsrAprov_Pat
        Me.Peso_Pat = Peso_Pat
        Me.Altura_Pat = Altura_Pat
        Me.Largura_Pat = Largura_Pat
        Me.Depreciar_Pat = Depreciar_Pat
        Me.NumMscPlc_Pat = NumMscPlc_Pat
        Me.AnoPlc_Pat = AnoPlc_Pat
        Me.ContaPlc_Pat = ContaPlc_Pat
        Me.ItemEssencial_pat = ItemEssencial_pat
    End Sub

    ''' <summary>
    ''' Plain Integer field, so it reads 0 before any assignment and a stored 0 cannot be told apart
    ''' from a value that was never set.
    ''' </summary>
    Private _Num_Pat As Integer

    Public Overridable Property Num_Pat As Integer
        Get
            Return _Num_Pat
        End Get

        Set(ByVal value As Integer)

            _Num_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Short holds -32768 to 32767. A caller converting a larger number, such as CShort(40000),
    ''' gets an OverflowException before this setter is ever reached.
    ''' </summary>
    Private _Empresa_Pat As Short

    Public Overridable Property Empresa_Pat As Short
        Get
            Return _Empresa_Pat
        End Get

        Set(ByVal value As Short)

            _Empresa_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' String fields stay Nothing until assigned, and the setter keeps whatever it receives,
    ''' including Nothing or an empty string, with no trimming or length check.
    ''' </summary>
    Private _Obra_Pat As String

    Public Overridable Property Obra_Pat As String
        Get
            Return _Obra_Pat
        End Get

        Set(ByVal value As String)

            _Obra_Pat = value
        End Set
    End Property

    Private _NumProc_Pat As Integer

    Public Overridable Property NumProc_Pat As Integer
        Get
            Return _NumProc_Pat
        End Get

        Set(ByVal value As Integer)

            _NumProc_Pat = value
        End Set
    End Property

    Private _CodIns_Pat As String

    Public Overridable Property CodIns_Pat As String
        Get
            Return _CodIns_Pat
        End Get

        Set(ByVal value As String)

            _CodIns_Pat = value
        End Set
    End Property

    Private _CodPat_Pat As String

    Public Overridable Property CodPat_Pat As String
        Get
            Return _CodPat_Pat
        End Get

        Set(ByVal value As String)

            _CodPat_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' The Nullable backing field sits behind a non-nullable Date property. The setter always
    ''' leaves HasValue True, and the getter's .Value throws InvalidOperationException if this
    ''' property was never written. Every Nullable(Of ...) field in this class follows the same
    ''' rule.
    ''' </summary>
    Private _DataAquis_Pat As Nullable(Of Date)

    Public Overridable Property DataAquis_Pat As Date
        Get
            Return _DataAquis_Pat.Value
        End Get

        Set(ByVal value As Date)

            ' The Date widens implicitly to Nullable(Of Date). Once set, the field cannot go back
            ' to empty through this property, because the parameter type has no Nothing state.
            _DataAquis_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Double stores binary fractions: for example 0.1 + 0.2 is held as 0.30000000000000004. This
    ''' property stores and returns the value without rounding.
    ''' </summary>
    Private _PrecoLoc_Pat As Nullable(Of Double)

    Public Overridable Property PrecoLoc_Pat As Double
        Get
            Return _PrecoLoc_Pat.Value
        End Get

        Set(ByVal value As Double)

            _PrecoLoc_Pat = value
        End Set
    End Property

    Private _CodDeprec_Pat As String

    Public Overridable Property CodDeprec_Pat As String
        Get
            Return _CodDeprec_Pat
        End Get

        Set(ByVal value As String)

            _CodDeprec_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' As a Nullable(Of Short), this field both throws when unset and accepts only -32768 to 32767
    ''' once set.
    ''' </summary>
    Private _TempoMinLoc_Pat As Nullable(Of Short)

    Public Overridable Property TempoMinLoc_Pat As Short
        Get
            Return _TempoMinLoc_Pat.Value
        End Get

        Set(ByVal value As Short)

            _TempoMinLoc_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Byte accepts only 0 to 255. Converting 256 or -1 to Byte throws OverflowException at the
    ''' caller, so values outside that range never reach this field.
    ''' </summary>
    Private _Status_Pat As Nullable(Of Byte)

    Public Overridable Property Status_Pat As Byte
        Get
            Return _Status_Pat.Value
        End Get

        Set(ByVal value As Byte)

            _Status_Pat = value
        End Set
    End Property

    Private _Anexos_Pat As Nullable(Of Byte)

    Public Overridable Property Anexos_Pat As Byte
        Get
            Return _Anexos_Pat.Value
        End Get

        Set(ByVal value As Byte)

            _Anexos_Pat = value
        End Set
    End Property

    Private _UsrFurt_Pat As String

    Public Overridable Property UsrFurt_Pat As String
        Get
            Return _UsrFurt_Pat
        End Get

        Set(ByVal value As String)

            _UsrFurt_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of UsrFurt_Pat and ObsFurt_Pat: assigning either of those does not give this
    ''' Date a value, so it still throws on read until set itself.
    ''' </summary>
    Private _DataCadFurt_Pat As Nullable(Of Date)

    Public Overridable Property DataCadFurt_Pat As Date
        Get
            Return _DataCadFurt_Pat.Value
        End Get

        Set(ByVal value As Date)

            _DataCadFurt_Pat = value
        End Set
    End Property

    Private _ObsFurt_Pat As String

    Public Overridable Property ObsFurt_Pat As String
        Get
            Return _ObsFurt_Pat
        End Get

        Set(ByVal value As String)

            _ObsFurt_Pat = value
        End Set
    End Property

    Private _CodMarca_Pat As String

    Public Overridable Property CodMarca_Pat As String
        Get
            Return _CodMarca_Pat
        End Get

        Set(ByVal value As String)

            _CodMarca_Pat = value
        End Set
    End Property

    Private _CapDep_Pat As String

    Public Overridable Property CapDep_Pat As String
        Get
            Return _CapDep_Pat
        End Get

        Set(ByVal value As String)

            _CapDep_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' DataVenda_Pat and DataDescarte_Pat are separate Nullable fields. Setting one leaves the
    ''' other empty, so each must be assigned before its own getter is used.
    ''' </summary>
    Private _DataVenda_Pat As Nullable(Of Date)

    Public Overridable Property DataVenda_Pat As Date
        Get
            Return _DataVenda_Pat.Value
        End Get

        Set(ByVal value As Date)

            _DataVenda_Pat = value
        End Set
    End Property

    Private _DataDescarte_Pat As Nullable(Of Date)

    Public Overridable Property DataDescarte_Pat As Date
        Get
            Return _DataDescarte_Pat.Value
        End Get

        Set(ByVal value As Date)

            _DataDescarte_Pat = value
        End Set
    End Property

    Private _UsrVenda_Pat As String

    Public Overridable Property UsrVenda_Pat As String
        Get
            Return _UsrVenda_Pat
        End Get

        Set(ByVal value As String)

            _UsrVenda_Pat = value
        End Set
    End Property

    Private _UsrDescarte_Pat As String

    Public Overridable Property UsrDescarte_Pat As String
        Get
            Return _UsrDescarte_Pat
        End Get

        Set(ByVal value As String)

            _UsrDescarte_Pat = value
        End Set
    End Property

    Private _CodLocArm_Pat As String

    Public Overridable Property CodLocArm_Pat As String
        Get
            Return _CodLocArm_Pat
        End Get

        Set(ByVal value As String)

            _CodLocArm_Pat = value
        End Set
    End Property

    Private _Complemento_Pat As String

    Public Overridable Property Complemento_Pat As String
        Get
            Return _Complemento_Pat
        End Get

        Set(ByVal value As String)

            _Complemento_Pat = value
        End Set
    End Property

    Private _CodEstCons_Pat As String

    Public Overridable Property CodEstCons_Pat As String
        Get
            Return _CodEstCons_Pat
        End Get

        Set(ByVal value As String)

            _CodEstCons_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double, unlike PrecoLoc_Pat, so reading it before assignment returns 0.0 instead of
    ''' throwing.
    ''' </summary>
    Private _ValPrecoUnit_Pat As Double

    Public Overridable Property ValPrecoUnit_Pat As Double
        Get
            Return _ValPrecoUnit_Pat
        End Get

        Set(ByVal value As Double)

            _ValPrecoUnit_Pat = value
        End Set
    End Property

    Private _CapFinal_Pat As String

    Public Overridable Property CapFinal_Pat As String
        Get
            Return _CapFinal_Pat
        End Get

        Set(ByVal value As String)

            _CapFinal_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' The property is spelled with a lower-case _pat suffix. VB code resolves it regardless of
    ''' case, but reflection lookups by name are case-sensitive by default and must use this exact
    ''' spelling.
    ''' </summary>
    Private _IndUtilizacaoBem_pat As Nullable(Of Byte)

    Public Overridable Property IndUtilizacaoBem_pat As Byte
        Get
            Return _IndUtilizacaoBem_pat.Value
        End Get

        Set(ByVal value As Byte)

            _IndUtilizacaoBem_pat = value
        End Set
    End Property

    Private _PrecoLocImprodutivo_Pat As Nullable(Of Double)

    Public Overridable Property PrecoLocImprodutivo_Pat As Double
        Get
            Return _PrecoLocImprodutivo_Pat.Value
        End Get

        Set(ByVal value As Double)

            _PrecoLocImprodutivo_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Integer), so it throws when unset, whereas ValorVen_Pat below is a plain Double
    ''' that reads 0.0.
    ''' </summary>
    Private _NumVen_Pat As Nullable(Of Integer)

    Public Overridable Property NumVen_Pat As Integer
        Get
            Return _NumVen_Pat.Value
        End Get

        Set(ByVal value As Integer)

            _NumVen_Pat = value
        End Set
    End Property

    Private _ValorVen_Pat As Double

    Public Overridable Property ValorVen_Pat As Double
        Get
            Return _ValorVen_Pat
        End Get

        Set(ByVal value As Double)

            _ValorVen_Pat = value
        End Set
    End Property

    Private _DataAlt_Pat As Nullable(Of Date)

    Public Overridable Property DataAlt_Pat As Date
        Get
            Return _DataAlt_Pat.Value
        End Get

        Set(ByVal value As Date)

            _DataAlt_Pat = value
        End Set
    End Property

    Private _UsrAlt_Pat As String

    Public Overridable Property UsrAlt_Pat As String
        Get
            Return _UsrAlt_Pat
        End Get

        Set(ByVal value As String)

            _UsrAlt_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Byte, so it reads 0 before assignment, unlike the Nullable Byte fields Status_Pat and
    ''' Anexos_Pat.
    ''' </summary>
    Private _AprovDesap_Pat As Byte

    Public Overridable Property AprovDesap_Pat As Byte
        Get
            Return _AprovDesap_Pat
        End Get

        Set(ByVal value As Byte)

            _AprovDesap_Pat = value
        End Set
    End Property

    Private _DataAprov_Pat As Nullable(Of Date)

    Public Overridable Property DataAprov_Pat As Date
        Get
            Return _DataAprov_Pat.Value
        End Get

        Set(ByVal value As Date)

            _DataAprov_Pat = value
        End Set
    End Property

    Private _UsrAprov_Pat As String

    Public Overridable Property UsrAprov_Pat As String
        Get
            Return _UsrAprov_Pat
        End Get

        Set(ByVal value As String)

            _UsrAprov_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Peso_Pat, Altura_Pat and Largura_Pat each have their own Nullable field. Setting one does
    ''' not give the others a value, and each throws independently when read unset.
    ''' </summary>
    Private _Peso_Pat As Nullable(Of Double)

    Public Overridable Property Peso_Pat As Double
        Get
            Return _Peso_Pat.Value
        End Get

        Set(ByVal value As Double)

            _Peso_Pat = value
        End Set
    End Property

    Private _Altura_Pat As Nullable(Of Double)

    Public Overridable Property Altura_Pat As Double
        Get
            Return _Altura_Pat.Value
        End Get

        Set(ByVal value As Double)

            _Altura_Pat = value
        End Set
    End Property

    Private _Largura_Pat As Nullable(Of Double)

    Public Overridable Property Largura_Pat As Double
        Get
            Return _Largura_Pat.Value
        End Get

        Set(ByVal value As Double)

            _Largura_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Boolean, so an instance from the parameterless constructor reads False here.
    ''' </summary>
    Private _Depreciar_Pat As Boolean

    Public Overridable Property Depreciar_Pat As Boolean
        Get
            Return _Depreciar_Pat
        End Get

        Set(ByVal value As Boolean)

            _Depreciar_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' NumMscPlc_Pat and AnoPlc_Pat are Nullable(Of Short), so each throws on read until set and is
    ''' limited to -32768 to 32767 once set.
    ''' </summary>
    Private _NumMscPlc_Pat As Nullable(Of Short)

    Public Overridable Property NumMscPlc_Pat As Short
        Get
            Return _NumMscPlc_Pat.Value
        End Get

        Set(ByVal value As Short)

            _NumMscPlc_Pat = value
        End Set
    End Property

    Private _AnoPlc_Pat As Nullable(Of Short)

    Public Overridable Property AnoPlc_Pat As Short
        Get
            Return _AnoPlc_Pat.Value
        End Get

        Set(ByVal value As Short)

            _AnoPlc_Pat = value
        End Set
    End Property

    Private _ContaPlc_Pat As String

    Public Overridable Property ContaPlc_Pat As String
        Get
            Return _ContaPlc_Pat
        End Get

        Set(ByVal value As String)

            _ContaPlc_Pat = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Boolean with the lower-case _pat suffix. It reads False until assigned.
    ''' </summary>
    Private _ItemEssencial_pat As Boolean

    Public Overridable Property ItemEssencial_pat As Boolean
        Get
            Return _ItemEssencial_pat
        End Get

        Set(ByVal value As Boolean)

            _ItemEssencial_pat = value
        End Set
    End Property

    ''' <summary>
    ''' Cache for ColumnNames. It stays Nothing until the first call, and neither constructor sets
    ''' it.
    ''' </summary>
    Private cft As _Patrimonio.PatrimonioColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call, so all callers of one PatrimonioInfo share it, while each separate
    ''' PatrimonioInfo builds its own.
    ''' </summary>
    Public Function ColumnNames() As _Patrimonio.PatrimonioColumnNames
        If cft Is Nothing Then
            cft = New _Patrimonio.PatrimonioColumnNames
        End If

        Return cft

    End Function

End Class
