' Holds the values of one ContratoSocialSocioEmpresa record with the same layout as the history
' class but without a NumHist field. Properties pass values straight to and from protected backing
' fields. Values are loaded through the 18-argument constructor or through setters after the empty
' constructor. Six fields are Nullable but surface as plain Short, Integer or Double, so reading
' one before it is set throws. ColumnNames lazily supplies this instance's object of the DAL
' ContratoSocialSocioEmpresaColumnNames type.
Imports Talledex.UAU.DAL

''' <summary>
''' The dual class interface generated for COM covers all public members in declaration order, so
''' changes to the member list alter what COM callers see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoSocialSocioEmpresaInfo
    Inherits Info

    ''' <summary>
    ''' Protected fields let a subclass reach stored values without going through the Overridable
    ''' properties.
    ''' </summary>
    Protected _Empresa_csse As Short
    Protected _EmpresaSocia_csse As Short
    Protected _PorcCota_csse As Double
    ''' <summary>
    ''' ValCota, PorcCotaVotante, TipoRelacionamentoSocietario, CodPesRepLegal, Produto and Contrato
    ''' are held as Nullable and begin with no value.
    ''' </summary>
    Protected _ValCota_csse As Nullable(Of Double)
    Protected _VinculoSocietario_csse As Short
    Protected _Cap_csse As String
    Protected _PorcCotaVotante_csse As Nullable(Of Double)
    Protected _TipoRelacionamentoSocietario_csse As Nullable(Of Short)
    Protected _Obra_csse As String
    Protected _CodPesRepLegal_csse As Nullable(Of Integer)
    Protected _QualificacaoPesSped_csse As String
    Protected _ObraInsumo_csse As String
    Protected _ItemProcesso_csse As String
    Protected _InsumoPlanejado_csse As String
    Protected _Produto_csse As Nullable(Of Integer)
    Protected _Contrato_csse As Nullable(Of Integer)
    Protected _Item_csse As String
    Protected _Comp_csse As String

    ' ------------------------ Construtores -------------------------
    Public Sub New()
        ' With this constructor, the Nullable fields stay empty until a setter runs, and the
        ' string fields stay Nothing.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every Nullable column is taken as a plain value type, so after this constructor all six
    ''' Nullable fields hold values, 0 included if 0 was passed.
    ''' </summary>
    Public Sub New(ByVal Empresa_csse As Short, ByVal EmpresaSocia_csse As Short, ByVal PorcCota_csse As Double, ByVal ValCota_csse As Double, ByVal VinculoSocietario_csse As Short, ByVal Cap_csse As String, ByVal PorcCotaVotante_csse As Double, ByVal TipoRelacionamentoSocietario_csse As Short, ByVal Obra_csse As String, ByVal CodPesRepLegal_csse As Integer, ByVal QualificacaoPesSped_csse As String, ByVal ObraInsumo_csse As String, ByVal ItemProcesso_csse As String, ByVal InsumoPlanejado_csse As String, ByVal Produto_csse As Integer, ByVal Contrato_csse As Integer, ByVal Item_csse As String, ByVal Comp_csse As String)
        MyBase.New()
        ' The assignments call the Overridable properties, so overrides in a derived class run
        ' here before that class's own constructor body.
        Me.Empresa_csse = Empresa_csse
        Me.EmpresaSocia_csse = EmpresaSocia_csse
        Me.PorcCota_csse = PorcCota_csse
        Me.ValCota_csse = ValCota_csse
        Me.VinculoSocietario_csse = VinculoSocietario_csse
        Me.Cap_csse = Cap_csse
        Me.PorcCotaVotante_csse = PorcCotaVotante_csse
        Me.TipoRelacionamentoSocietario_csse = TipoRelacionamentoSocietario_csse
        Me.Obra_csse = Obra_csse
        Me.CodPesRepLegal_csse = CodPesRepLegal_csse
        Me.QualificacaoPesSped_csse = QualificacaoPesSped_csse
        Me.ObraInsumo_csse = ObraInsumo_csse
        Me.ItemProcesso_csse = ItemProcesso_csse
        Me.InsumoPlanejado_csse = InsumoPlanejado_csse
        Me.Produto_csse = Produto_csse
        Me.Contrato_csse = Contrato_csse
        Me.Item_csse = Item_csse
        Me.Comp_csse = Comp_csse
    End Sub

    ' ------------------------ Propriedades -------------------------
    Public Overridable Property Empresa_csse() As Short
        Get
            Return _Empresa_csse
        End Get
        Set(ByVal Value As Short)
            _Empresa_csse = Value
        End Set
    End Property


    Public Overridable Property EmpresaSocia_csse() As Short
        Get
            Return _EmpresaSocia_csse
        End Get
        Set(ByVal Value As Short)
            _EmpresaSocia_csse = Value
        End Set
    End Property


    Public Overridable Property PorcCota_csse() As Double
        Get
            Return _PorcCota_csse
        End Get
        Set(ByVal Value As Double)
            _PorcCota_csse = Value
        End Set
    End Property


    Public Overridable Property ValCota_csse() As Double
        Get
            ' This throws InvalidOperationException if ValCota_csse has not been assigned since
            ' construction by the empty constructor.
            Return _ValCota_csse.Value
        End Get
        Set(ByVal Value As Double)
            ' A new Nullable built from a value always has HasValue True; returning the field to
            ' no value is possible only through direct field access in a subclass.
            _ValCota_csse = New Nullable(Of Double)(Value)
        End Set
    End Property


    Public Overridable Property VinculoSocietario_csse() As Short
        Get
            Return _VinculoSocietario_csse
        End Get
        Set(ByVal Value As Short)
            _VinculoSocietario_csse = Value
        End Set
    End Property


    Public Overridable Property Cap_csse() As String
        Get
            Return _Cap_csse
        End Get
        Set(ByVal Value As String)
            _Cap_csse = Value
        End Set
    End Property


    Public Overridable Property PorcCotaVotante_csse() As Double
        Get
            Return _PorcCotaVotante_csse.Value
        End Get
        Set(ByVal Value As Double)
            _PorcCotaVotante_csse = New Nullable(Of Double)(Value)
        End Set
    End Property


    Public Overridable Property TipoRelacionamentoSocietario_csse() As Short
        Get
            ' TipoRelacionamentoSocietario_csse follows the same precondition: it must be set
            ' before it is read, or the getter throws instead of yielding 0.
            Return _TipoRelacionamentoSocietario_csse.Value
        End Get
        Set(ByVal Value As Short)
            _TipoRelacionamentoSocietario_csse = New Nullable(Of Short)(Value)
        End Set
    End Property


    Public Overridable Property Obra_csse() As String
        Get
            Return _Obra_csse
        End Get
        Set(ByVal Value As String)
            _Obra_csse = Value
        End Set
    End Property


    Public Overridable Property CodPesRepLegal_csse() As Integer
        Get
            Return _CodPesRepLegal_csse.Value
        End Get
        Set(ByVal Value As Integer)
            _CodPesRepLegal_csse = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property QualificacaoPesSped_csse() As String
        Get
            Return _QualificacaoPesSped_csse
        End Get
        Set(ByVal Value As String)
            _QualificacaoPesSped_csse = Value
        End Set
    End Property


    Public Overridable Property ObraInsumo_csse() As String
        Get
            Return _ObraInsumo_csse
        End Get
        Set(ByVal Value As String)
            _ObraInsumo_csse = Value
        End Set
    End Property


    Public Overridable Property ItemProcesso_csse() As String
        Get
            Return _ItemProcesso_csse
        End Get
        Set(ByVal Value As String)
            _ItemProcesso_csse = Value
        End Set
    End Property


    Public Overridable Property InsumoPlanejado_csse() As String
        Get
            Return _InsumoPlanejado_csse
        End Get
        Set(ByVal Value As String)
            _InsumoPlanejado_csse = Value
        End Set
    End Property


    Public Overridable Property Produto_csse() As Integer
        Get
            ' Produto_csse and Contrato_csse below behave the same way: an unset field makes the
            ' getter throw.
            Return _Produto_csse.Value
        End Get
        Set(ByVal Value As Integer)
            _Produto_csse = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property Contrato_csse() As Integer
        Get
            Return _Contrato_csse.Value
        End Get
        Set(ByVal Value As Integer)
            _Contrato_csse = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property Item_csse() As String
        Get
            Return _Item_csse
        End Get
        Set(ByVal Value As String)
            _Item_csse = Value
        End Set
    End Property


    Public Overridable Property Comp_csse() As String
        Get
            Return _Comp_csse
        End Get
        Set(ByVal Value As String)
            _Comp_csse = Value
        End Set
    End Property

    ''' <summary>
    ''' This field is per instance; the column-name object is not shared between Info objects.
    ''' </summary>
    Private _columnNamesCache As _ContratoSocialSocioEmpresa.ContratoSocialSocioEmpresaColumnNames
    Public Function ColumnNames() As _ContratoSocialSocioEmpresa.ContratoSocialSocioEmpresaColumnNames
        ' The object is created on the first call, and every later call returns the same
        ' reference.
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _ContratoSocialSocioEmpresa.ContratoSocialSocioEmpresaColumnNames
        End If
        Return _columnNamesCache
    End Function

End Class
