' Carries six values as a data object deriving from Talledex.UAU.DAL.Info, each property a
' straight pass-through to a non-nullable field, so reads never throw and unset values come back
' as 0, Nothing or DateTime.MinValue. It is filled either property by property after the empty
' constructor or in one call to the six-argument constructor.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoIndexadorInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Properties"
    Private _Empresa_pidx As Short
    Public Overridable Property Empresa_pidx As Short
        Get
            Return _Empresa_pidx
        End Get
        Set(ByVal Value As Short)
            _Empresa_pidx = Value
        End Set
    End Property

    Private _NumVen_pidx As Integer
    Public Overridable Property NumVen_pidx As Integer
        Get
            Return _NumVen_pidx
        End Get
        Set(ByVal Value As Integer)
            _NumVen_pidx = Value
        End Set
    End Property

    Private _ObraVen_pidx As String
    Public Overridable Property ObraVen_pidx As String
        Get
            Return _ObraVen_pidx
        End Get
        Set(ByVal Value As String)
            _ObraVen_pidx = Value
        End Set
    End Property

    ''' <summary>
    ''' An unassigned Data_pidx reads as DateTime.MinValue, not as an error, because the field is a
    ''' plain DateTime.
    ''' </summary>
    Private _Data_pidx As DateTime
    Public Overridable Property Data_pidx As DateTime
        Get
            Return _Data_pidx
        End Get
        Set(ByVal Value As DateTime)
            _Data_pidx = Value
        End Set
    End Property

    Private _IdxReaj_pidx As String
    Public Overridable Property IdxReaj_pidx As String
        Get
            Return _IdxReaj_pidx
        End Get
        Set(ByVal Value As String)
            _IdxReaj_pidx = Value
        End Set
    End Property

    Private _GrupoIdx_pidx As Short
    Public Overridable Property GrupoIdx_pidx As Short
        Get
            Return _GrupoIdx_pidx
        End Get
        Set(ByVal Value As Short)
            _GrupoIdx_pidx = Value
        End Set
    End Property

#Region "ColumnNames"
    Public Function ColumnNames() As _PlanoIndexador.PlanoIndexadorColumnNames
        ' The Static local keeps one column-names object per instance, made lazily on the first
        ' call.
        Static cols As _PlanoIndexador.PlanoIndexadorColumnNames
        If cols Is Nothing Then
            cols = New _PlanoIndexador.PlanoIndexadorColumnNames
        End If
        Return cols
    End Function
#End Region

#End Region

#Region "Constructors"

    Public Sub New()

    End Sub

    Public Sub New(ByVal Empresa_pidx As Short, ByVal NumVen_pidx As Integer, ByVal ObraVen_pidx As String, ByVal Data_pidx As DateTime, ByVal IdxReaj_pidx As String, ByVal GrupoIdx_pidx As Short)
        ' Empresa_pidx comes first here, unlike the ObraVen-first order in PlanoIndexadorHistInfo,
        ' so code copying between the two must match arguments by name rather than by position.
        Me.Empresa_pidx = Empresa_pidx
        Me.NumVen_pidx = NumVen_pidx
        Me.ObraVen_pidx = ObraVen_pidx
        Me.Data_pidx = Data_pidx
        Me.IdxReaj_pidx = IdxReaj_pidx
        Me.GrupoIdx_pidx = GrupoIdx_pidx
    End Sub

#End Region

End Class
