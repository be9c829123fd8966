' Holds the values of one ContratoSocialSocioEmpresaHistorico record in memory. Each public
' property reads or writes one protected backing field, with no validation or conversion between
' them. An object is filled either all at once through the 19-argument constructor or field by
' field through setters after the empty constructor. Six fields are Nullable while their
' properties expose the bare value type, so a getter on one of them works only once that field has
' been given a value. ColumnNames returns a per-instance object of the matching DAL ColumnNames
' type, which is built on first use.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual asks COM interop to generate a class interface with both late-bound and early-bound
''' (vtable) access to every public member. Adding, removing or reordering members here therefore
''' changes the interface layout that COM clients bind against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoSocialSocioEmpresaHistoricoInfo
    Inherits Info

    ''' <summary>
    ''' The backing fields are Protected, so a subclass that overrides a property can still read or
    ''' write the stored value directly, bypassing the property.
    ''' </summary>
    Protected _Empresa_csseh As Short
    Protected _EmpresaSocia_csseh As Short
    Protected _NumHist_csseh As Integer
    Protected _PorcCota_csseh As Double
    ''' <summary>
    ''' ValCota, PorcCotaVotante, TipoRelacionamentoSocietario, CodPesRepLegal, Produto and Contrato
    ''' start with no value. The plain Short, Integer and Double fields start at 0 instead.
    ''' </summary>
    Protected _ValCota_csseh As Nullable(Of Double)
    Protected _VinculoSocietario_csseh As Short
    ''' <summary>
    ''' String fields start as Nothing, and their getters hand back whatever was stored, including
    ''' Nothing.
    ''' </summary>
    Protected _Cap_csseh As String
    Protected _PorcCotaVotante_csseh As Nullable(Of Double)
    Protected _TipoRelacionamentoSocietario_csseh As Nullable(Of Short)
    Protected _Obra_csseh As String
    Protected _CodPesRepLegal_csseh As Nullable(Of Integer)
    Protected _QualificacaoPesSped_csseh As String
    Protected _ObraInsumo_csseh As String
    Protected _ItemProcesso_csseh As String
    Protected _InsumoPlanejado_csseh As String
    Protected _Produto_csseh As Nullable(Of Integer)
    Protected _Contrato_csseh As Nullable(Of Integer)
    Protected _Item_csseh As String
    Protected _Comp_csseh As String

    ' ------------------------ Construtores -------------------------
    Public Sub New()
        ' Leaves every field at its default, so the six Nullable-backed properties throw if they
        ' are read before they are assigned.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Nullable columns arrive here as plain value types, so an object built by this constructor
    ''' has a value in every Nullable field; it offers no way to leave one empty.
    ''' </summary>
    Public Sub New(ByVal Empresa_csseh As Short, ByVal EmpresaSocia_csseh As Short, ByVal NumHist_csseh As Integer, ByVal PorcCota_csseh As Double, ByVal ValCota_csseh As Double, ByVal VinculoSocietario_csseh As Short, ByVal Cap_csseh As String, ByVal PorcCotaVotante_csseh As Double, ByVal TipoRelacionamentoSocietario_csseh As Short, ByVal Obra_csseh As String, ByVal CodPesRepLegal_csseh As Integer, ByVal QualificacaoPesSped_csseh As String, ByVal ObraInsumo_csseh As String, ByVal ItemProcesso_csseh As String, ByVal InsumoPlanejado_csseh As String, ByVal Produto_csseh As Integer, ByVal Contrato_csseh As Integer, ByVal Item_csseh As String, ByVal Comp_csseh As String)
        MyBase.New()
        ' Assignment goes through the Overridable properties rather than the fields. A derived
        ' class's overriding setters therefore run during this base constructor, before the
        ' derived constructor body.
        Me.Empresa_csseh = Empresa_csseh
        Me.EmpresaSocia_csseh = EmpresaSocia_csseh
        Me.NumHist_csseh = NumHist_csseh
        Me.PorcCota_csseh = PorcCota_csseh
        Me.ValCota_csseh = ValCota_csseh
        Me.VinculoSocietario_csseh = VinculoSocietario_csseh
        Me.Cap_csseh = Cap_csseh
        Me.PorcCotaVotante_csseh = PorcCotaVotante_csseh
        Me.TipoRelacionamentoSocietario_csseh = TipoRelacionamentoSocietario_csseh
        Me.Obra_csseh = Obra_csseh
        Me.CodPesRepLegal_csseh = CodPesRepLegal_csseh
        Me.QualificacaoPesSped_csseh = QualificacaoPesSped_csseh
        Me.ObraInsumo_csseh = ObraInsumo_csseh
        Me.ItemProcesso_csseh = ItemProcesso_csseh
        Me.InsumoPlanejado_csseh = InsumoPlanejado_csseh
        Me.Produto_csseh = Produto_csseh
        Me.Contrato_csseh = Contrato_csseh
        Me.Item_csseh = Item_csseh
        Me.Comp_csseh = Comp_csseh
    End Sub

    ' ------------------------ Propriedades -------------------------
    Public Overridable Property Empresa_csseh() As Short
        Get
            Return _Empresa_csseh
        End Get
        Set(ByVal Value As Short)
            _Empresa_csseh = Value
        End Set
    End Property


    Public Overridable Property EmpresaSocia_csseh() As Short
        Get
            Return _EmpresaSocia_csseh
        End Get
        Set(ByVal Value As Short)
            _EmpresaSocia_csseh = Value
        End Set
    End Property


    Public Overridable Property NumHist_csseh() As Integer
        Get
            Return _NumHist_csseh
        End Get
        Set(ByVal Value As Integer)
            _NumHist_csseh = Value
        End Set
    End Property


    Public Overridable Property PorcCota_csseh() As Double
        Get
            Return _PorcCota_csseh
        End Get
        Set(ByVal Value As Double)
            _PorcCota_csseh = Value
        End Set
    End Property


    Public Overridable Property ValCota_csseh() As Double
        Get
            ' Nullable(Of Double).Value throws InvalidOperationException when no value is held, so
            ' code that needs to detect an absent ValCota must check the protected field's
            ' HasValue.
            Return _ValCota_csseh.Value
        End Get
        Set(ByVal Value As Double)
            ' Wrapping the value always sets HasValue to True, and no property puts the field back
            ' to no value.
            _ValCota_csseh = New Nullable(Of Double)(Value)
        End Set
    End Property


    Public Overridable Property VinculoSocietario_csseh() As Short
        Get
            Return _VinculoSocietario_csseh
        End Get
        Set(ByVal Value As Short)
            _VinculoSocietario_csseh = Value
        End Set
    End Property


    Public Overridable Property Cap_csseh() As String
        Get
            Return _Cap_csseh
        End Get
        Set(ByVal Value As String)
            _Cap_csseh = Value
        End Set
    End Property


    Public Overridable Property PorcCotaVotante_csseh() As Double
        Get
            Return _PorcCotaVotante_csseh.Value
        End Get
        Set(ByVal Value As Double)
            _PorcCotaVotante_csseh = New Nullable(Of Double)(Value)
        End Set
    End Property


    Public Overridable Property TipoRelacionamentoSocietario_csseh() As Short
        Get
            ' Like the other Nullable-backed getters, this throws rather than returning 0 when
            ' TipoRelacionamentoSocietario_csseh was never assigned.
            Return _TipoRelacionamentoSocietario_csseh.Value
        End Get
        Set(ByVal Value As Short)
            _TipoRelacionamentoSocietario_csseh = New Nullable(Of Short)(Value)
        End Set
    End Property


    Public Overridable Property Obra_csseh() As String
        Get
            Return _Obra_csseh
        End Get
        Set(ByVal Value As String)
            _Obra_csseh = Value
        End Set
    End Property


    Public Overridable Property CodPesRepLegal_csseh() As Integer
        Get
            Return _CodPesRepLegal_csseh.Value
        End Get
        Set(ByVal Value As Integer)
            _CodPesRepLegal_csseh = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property QualificacaoPesSped_csseh() As String
        Get
            Return _QualificacaoPesSped_csseh
        End Get
        Set(ByVal Value As String)
            _QualificacaoPesSped_csseh = Value
        End Set
    End Property


    Public Overridable Property ObraInsumo_csseh() As String
        Get
            Return _ObraInsumo_csseh
        End Get
        Set(ByVal Value As String)
            _ObraInsumo_csseh = Value
        End Set
    End Property


    Public Overridable Property ItemProcesso_csseh() As String
        Get
            Return _ItemProcesso_csseh
        End Get
        Set(ByVal Value As String)
            _ItemProcesso_csseh = Value
        End Set
    End Property


    Public Overridable Property InsumoPlanejado_csseh() As String
        Get
            Return _InsumoPlanejado_csseh
        End Get
        Set(ByVal Value As String)
            _InsumoPlanejado_csseh = Value
        End Set
    End Property


    Public Overridable Property Produto_csseh() As Integer
        Get
            Return _Produto_csseh.Value
        End Get
        Set(ByVal Value As Integer)
            _Produto_csseh = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property Contrato_csseh() As Integer
        Get
            Return _Contrato_csseh.Value
        End Get
        Set(ByVal Value As Integer)
            _Contrato_csseh = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property Item_csseh() As String
        Get
            Return _Item_csseh
        End Get
        Set(ByVal Value As String)
            _Item_csseh = Value
        End Set
    End Property


    Public Overridable Property Comp_csseh() As String
        Get
            Return _Comp_csseh
        End Get
        Set(ByVal Value As String)
            _Comp_csseh = Value
        End Set
    End Property

    ''' <summary>
    ''' The cache is per instance, not Shared, so each Info object holds its own column-name object.
    ''' </summary>
    Private _columnNamesCache As _ContratoSocialSocioEmpresaHistorico.ContratoSocialSocioEmpresaHistoricoColumnNames
    Public Function ColumnNames() As _ContratoSocialSocioEmpresaHistorico.ContratoSocialSocioEmpresaHistoricoColumnNames
        ' Only the first call creates the object; later calls return that same reference.
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _ContratoSocialSocioEmpresaHistorico.ContratoSocialSocioEmpresaHistoricoColumnNames
        End If
        Return _columnNamesCache
    End Function

End Class
