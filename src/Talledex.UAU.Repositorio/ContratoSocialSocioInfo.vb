' Holds the values of one ContratoSocialSocio record keyed by CodPes, as a flat set of properties
' that each read or write one protected backing field. It is filled by the 14-argument constructor
' or by setters after the empty constructor. PorcCotaVotante, CodPesRepLegal, Produto and Contrato
' are Nullable underneath but typed as plain values on the properties, so reading them first
' requires a set. ColumnNames lazily supplies the DAL ContratoSocialSocioColumnNames object for
' this instance.
Imports Talledex.UAU.DAL

''' <summary>
''' COM interop generates a dual class interface from all public members, so changing members or
''' their order changes the interface COM callers use.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoSocialSocioInfo
    Inherits Info

    Protected _CodPes_css As Integer
    Protected _PorcCota_css As Double
    ''' <summary>
    ''' ValCota_css is a plain Double, so it reads 0 on an object built with the empty constructor.
    ''' </summary>
    Protected _ValCota_css As Double
    Protected _Empresa_css As Short
    ''' <summary>
    ''' These four Nullable fields start with no value, and their getters throw until a value is
    ''' stored.
    ''' </summary>
    Protected _PorcCotaVotante_css As Nullable(Of Double)
    Protected _CodPesRepLegal_css As Nullable(Of Integer)
    Protected _QualificacaoPesSped_css As String
    Protected _ObraInsumo_css As String
    Protected _ItemProcesso_css As String
    Protected _InsumoPlanejado_css As String
    Protected _Produto_css As Nullable(Of Integer)
    Protected _Contrato_css As Nullable(Of Integer)
    Protected _Item_css As String
    Protected _Comp_css As String

    ' ------------------------ Construtores -------------------------
    Public Sub New()
        ' This constructor stores nothing, so numeric non-Nullable fields read 0 and strings read
        ' Nothing.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The Nullable columns are taken as plain value types, so after this constructor all four
    ''' Nullable fields hold values.
    ''' </summary>
    Public Sub New(ByVal CodPes_css As Integer, ByVal PorcCota_css As Double, ByVal ValCota_css As Double, ByVal Empresa_css As Short, ByVal PorcCotaVotante_css As Double, ByVal CodPesRepLegal_css As Integer, ByVal QualificacaoPesSped_css As String, ByVal ObraInsumo_css As String, ByVal ItemProcesso_css As String, ByVal InsumoPlanejado_css As String, ByVal Produto_css As Integer, ByVal Contrato_css As Integer, ByVal Item_css As String, ByVal Comp_css As String)
        MyBase.New()
        ' Assignment through the Overridable properties means a derived class's setters run during
        ' this constructor.
        Me.CodPes_css = CodPes_css
        Me.PorcCota_css = PorcCota_css
        Me.ValCota_css = ValCota_css
        Me.Empresa_css = Empresa_css
        Me.PorcCotaVotante_css = PorcCotaVotante_css
        Me.CodPesRepLegal_css = CodPesRepLegal_css
        Me.QualificacaoPesSped_css = QualificacaoPesSped_css
        Me.ObraInsumo_css = ObraInsumo_css
        Me.ItemProcesso_css = ItemProcesso_css
        Me.InsumoPlanejado_css = InsumoPlanejado_css
        Me.Produto_css = Produto_css
        Me.Contrato_css = Contrato_css
        Me.Item_css = Item_css
        Me.Comp_css = Comp_css
    End Sub

    ' ------------------------ Propriedades -------------------------
    Public Overridable Property CodPes_css() As Integer
        Get
            Return _CodPes_css
        End Get
        Set(ByVal Value As Integer)
            _CodPes_css = Value
        End Set
    End Property


    Public Overridable Property PorcCota_css() As Double
        Get
            Return _PorcCota_css
        End Get
        Set(ByVal Value As Double)
            _PorcCota_css = Value
        End Set
    End Property


    Public Overridable Property ValCota_css() As Double
        Get
            Return _ValCota_css
        End Get
        Set(ByVal Value As Double)
            _ValCota_css = Value
        End Set
    End Property


    Public Overridable Property Empresa_css() As Short
        Get
            Return _Empresa_css
        End Get
        Set(ByVal Value As Short)
            _Empresa_css = Value
        End Set
    End Property


    Public Overridable Property PorcCotaVotante_css() As Double
        Get
            ' This throws InvalidOperationException when PorcCotaVotante_css was never assigned.
            Return _PorcCotaVotante_css.Value
        End Get
        Set(ByVal Value As Double)
            ' The new Nullable always has HasValue True, so once set, the field stays set as far
            ' as the properties can reach.
            _PorcCotaVotante_css = New Nullable(Of Double)(Value)
        End Set
    End Property


    Public Overridable Property CodPesRepLegal_css() As Integer
        Get
            Return _CodPesRepLegal_css.Value
        End Get
        Set(ByVal Value As Integer)
            _CodPesRepLegal_css = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property QualificacaoPesSped_css() As String
        Get
            Return _QualificacaoPesSped_css
        End Get
        Set(ByVal Value As String)
            _QualificacaoPesSped_css = Value
        End Set
    End Property


    Public Overridable Property ObraInsumo_css() As String
        Get
            Return _ObraInsumo_css
        End Get
        Set(ByVal Value As String)
            _ObraInsumo_css = Value
        End Set
    End Property


    Public Overridable Property ItemProcesso_css() As String
        Get
            Return _ItemProcesso_css
        End Get
        Set(ByVal Value As String)
            _ItemProcesso_css = Value
        End Set
    End Property


    Public Overridable Property InsumoPlanejado_css() As String
        Get
            Return _InsumoPlanejado_css
        End Get
        Set(ByVal Value As String)
            _InsumoPlanejado_css = Value
        End Set
    End Property


    Public Overridable Property Produto_css() As Integer
        Get
            ' Produto_css, and Contrato_css below, follow the same rule: reading before setting
            ' throws.
            Return _Produto_css.Value
        End Get
        Set(ByVal Value As Integer)
            _Produto_css = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property Contrato_css() As Integer
        Get
            Return _Contrato_css.Value
        End Get
        Set(ByVal Value As Integer)
            _Contrato_css = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property Item_css() As String
        Get
            Return _Item_css
        End Get
        Set(ByVal Value As String)
            _Item_css = Value
        End Set
    End Property


    Public Overridable Property Comp_css() As String
        Get
            Return _Comp_css
        End Get
        Set(ByVal Value As String)
            _Comp_css = Value
        End Set
    End Property

    ''' <summary>
    ''' The cache is per instance, so each ContratoSocialSocioInfo holds its own column-name object.
    ''' </summary>
    Private _columnNamesCache As _ContratoSocialSocio.ContratoSocialSocioColumnNames
    Public Function ColumnNames() As _ContratoSocialSocio.ContratoSocialSocioColumnNames
        ' The object is built on the first call only; later calls return the same reference.
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _ContratoSocialSocio.ContratoSocialSocioColumnNames
        End If
        Return _columnNamesCache
    End Function

End Class
