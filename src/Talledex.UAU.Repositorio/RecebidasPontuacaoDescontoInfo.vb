' Holds ten values for one record, numbers and strings, in protected fields behind overridable
' properties, and supplies a column-names object built once per instance through ColumnNames. Most
' properties pass values straight through. GrupoDesconto_rpd is stored as a nullable Integer but
' exposed as a plain Integer. The full constructor always fills it, while the parameterless one
' leaves it empty. COM clients see the public members through the AutoDual interface.
Imports System
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RecebidasPontuacaoDescontoInfo
    Inherits Talledex.UAU.DAL.Info

    Protected _Num_rpd As Long
    Protected _Empresa_rpd As Short
    Protected _NumVend_rpd As Integer
    Protected _Obra_rpd As String
    Protected _NumParc_rpd As Integer
    Protected _ParcType_rpd As String
    Protected _TipoRec_rpd As String
    Protected _NumParcGer_rpd As Integer
    ''' <summary>
    ''' Starts as Nothing after the parameterless constructor. Only the property setter, the full
    ''' constructor or a subclass writing this protected field gives it a value.
    ''' </summary>
    Protected _GrupoDesconto_rpd As Integer?
    Protected _Recebimento_rpd As Byte

#Region "Constructors"
Public Sub New()
    End Sub
    ''' <summary>
    ''' Sets every value through its property, so subclass overrides of those setters run during
    ''' construction. GrupoDesconto_rpd arrives as a plain Integer, so it is always non-empty
    ''' afterwards.
    ''' </summary>
    Public Sub New(ByVal Num_rpd As Long, ByVal Empresa_rpd As Short, ByVal NumVend_rpd As Integer, ByVal Obra_rpd As String, ByVal NumParc_rpd As Integer, ByVal ParcType_rpd As String, ByVal TipoRec_rpd As String, ByVal NumParcGer_rpd As Integer, ByVal GrupoDesconto_rpd As Integer, ByVal Recebimento_rpd As Byte)
        Me.Num_rpd = Num_rpd
        Me.Empresa_rpd = Empresa_rpd
        Me.NumVend_rpd = NumVend_rpd
        Me.Obra_rpd = Obra_rpd
        Me.NumParc_rpd = NumParc_rpd
        Me.ParcType_rpd = ParcType_rpd
        Me.TipoRec_rpd = TipoRec_rpd
        Me.NumParcGer_rpd = NumParcGer_rpd
        Me.GrupoDesconto_rpd = GrupoDesconto_rpd
        Me.Recebimento_rpd = Recebimento_rpd
    End Sub
#End Region

    Public Overridable Property Num_rpd() As Long
        Get
            Return _Num_rpd
        End Get
        Set(ByVal value As Long)
            _Num_rpd = value
        End Set
    End Property

    Public Overridable Property Empresa_rpd() As Short
        Get
            Return _Empresa_rpd
        End Get
        Set(ByVal value As Short)
            _Empresa_rpd = value
        End Set
    End Property

    Public Overridable Property NumVend_rpd() As Integer
        Get
            Return _NumVend_rpd
        End Get
        Set(ByVal value As Integer)
            _NumVend_rpd = value
        End Set
    End Property

    Public Overridable Property Obra_rpd() As String
        Get
            Return _Obra_rpd
        End Get
        Set(ByVal value As String)
            _Obra_rpd = value
        End Set
    End Property

    Public Overridable Property NumParc_rpd() As Integer
        Get
            Return _NumParc_rpd
        End Get
        Set(ByVal value As Integer)
            _NumParc_rpd = value
        End Set
    End Property

    Public Overridable Property ParcType_rpd() As String
        Get
            Return _ParcType_rpd
        End Get
        Set(ByVal value As String)
            _ParcType_rpd = value
        End Set
    End Property

    Public Overridable Property TipoRec_rpd() As String
        Get
            Return _TipoRec_rpd
        End Get
        Set(ByVal value As String)
            _TipoRec_rpd = value
        End Set
    End Property

    Public Overridable Property NumParcGer_rpd() As Integer
        Get
            Return _NumParcGer_rpd
        End Get
        Set(ByVal value As Integer)
            _NumParcGer_rpd = value
        End Set
    End Property

    Public Overridable Property GrupoDesconto_rpd() As Integer
        Get
            ' Reading .Value on an empty field throws InvalidOperationException, so callers must
            ' assign this property or use the full constructor before reading it. After
            ' GrupoDesconto_rpd = 7 the getter returns 7.
            Return _GrupoDesconto_rpd.Value
        End Get
        Set(ByVal value As Integer)
            ' The Integer widens to Integer? implicitly, so this setter fills the field but can
            ' never clear it back to Nothing.
            _GrupoDesconto_rpd = value
        End Set
    End Property

    Public Overridable Property Recebimento_rpd() As Byte
        Get
            Return _Recebimento_rpd
        End Get
        Set(ByVal value As Byte)
            _Recebimento_rpd = value
        End Set
    End Property

    Public Function ColumnNames() As _RecebidasPontuacaoDesconto.RecebidasPontuacaoDescontoColumnNames
        ' Kept per object, so each instance creates its column-names object once and reuses it on
        ' every later call.
        Static colNames As _RecebidasPontuacaoDesconto.RecebidasPontuacaoDescontoColumnNames
        If colNames Is Nothing Then
            colNames = New _RecebidasPontuacaoDesconto.RecebidasPontuacaoDescontoColumnNames()
        End If
        Return colNames
    End Function
End Class
