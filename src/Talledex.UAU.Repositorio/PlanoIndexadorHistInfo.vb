' Carries the six values of PlanoIndexadorInfo under the _pidxh suffix plus NumVhist_pidxh, as a
' data object deriving from Talledex.UAU.DAL.Info. Every backing field is non-nullable, so no
' property read throws: an object from the parameterless constructor reads back zeros, Nothing for
' the strings and DateTime.MinValue for Data_pidxh. Its full constructor takes ObraVen_pidxh
' first, whereas the one in PlanoIndexadorInfo takes Empresa_pidx first.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoIndexadorHistInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Properties"
    Private _ObraVen_pidxh As String
    Public Overridable Property ObraVen_pidxh As String
        Get
            Return _ObraVen_pidxh
        End Get
        Set(ByVal Value As String)
            _ObraVen_pidxh = Value
        End Set
    End Property

    Private _Empresa_pidxh As Short
    Public Overridable Property Empresa_pidxh As Short
        Get
            Return _Empresa_pidxh
        End Get
        Set(ByVal Value As Short)
            _Empresa_pidxh = Value
        End Set
    End Property

    Private _NumVen_pidxh As Integer
    Public Overridable Property NumVen_pidxh As Integer
        Get
            Return _NumVen_pidxh
        End Get
        Set(ByVal Value As Integer)
            _NumVen_pidxh = Value
        End Set
    End Property

    Private _NumVhist_pidxh As Integer
    Public Overridable Property NumVhist_pidxh As Integer
        Get
            Return _NumVhist_pidxh
        End Get
        Set(ByVal Value As Integer)
            _NumVhist_pidxh = Value
        End Set
    End Property

    Private _IdxReaj_pidxh As String
    ''' <summary>
    ''' The empty parentheses make no difference; this is an ordinary parameterless property like
    ''' the others.
    ''' </summary>
    Public Overridable Property IdxReaj_pidxh() As String
        Get
            Return _IdxReaj_pidxh
        End Get
        Set(ByVal Value As String)
            _IdxReaj_pidxh = Value
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so when unassigned it holds DateTime.MinValue rather than Nothing,
    ''' and a caller cannot tell an unset date from a date that really is that value.
    ''' </summary>
    Private _Data_pidxh As DateTime
    Public Overridable Property Data_pidxh As DateTime
        Get
            Return _Data_pidxh
        End Get
        Set(ByVal Value As DateTime)
            _Data_pidxh = Value
        End Set
    End Property

    Private _GrupoIdx_pidxh As Short
    Public Overridable Property GrupoIdx_pidxh As Short
        Get
            Return _GrupoIdx_pidxh
        End Get
        Set(ByVal Value As Short)
            _GrupoIdx_pidxh = Value
        End Set
    End Property

#Region "ColumnNames"
    Public Function ColumnNames() As _PlanoIndexadorHist.PlanoIndexadorHistColumnNames
        ' Per-instance cache: created when first requested, then the same object is returned for
        ' that instance.
        Static cols As _PlanoIndexadorHist.PlanoIndexadorHistColumnNames
        If cols Is Nothing Then
            cols = New _PlanoIndexadorHist.PlanoIndexadorHistColumnNames
        End If
        Return cols
    End Function
#End Region

#End Region

#Region "Constructors"

    Public Sub New()

    End Sub

    Public Sub New(ByVal ObraVen_pidxh As String, ByVal Empresa_pidxh As Short, ByVal NumVen_pidxh As Integer, ByVal NumVhist_pidxh As Integer, ByVal IdxReaj_pidxh As String, ByVal Data_pidxh As DateTime, ByVal GrupoIdx_pidxh As Short)
        ' Arguments are positional and several share a type (NumVen_pidxh and NumVhist_pidxh are
        ' both Integer, ObraVen_pidxh and IdxReaj_pidxh both String), so swapping two of them
        ' still compiles and stores values in the wrong fields.
        Me.ObraVen_pidxh = ObraVen_pidxh
        Me.Empresa_pidxh = Empresa_pidxh
        Me.NumVen_pidxh = NumVen_pidxh
        Me.NumVhist_pidxh = NumVhist_pidxh
        Me.IdxReaj_pidxh = IdxReaj_pidxh
        Me.Data_pidxh = Data_pidxh
        Me.GrupoIdx_pidxh = GrupoIdx_pidxh
    End Sub

#End Region

End Class
