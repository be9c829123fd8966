' Holds three numeric values for one record in protected fields, each behind an overridable
' property, and supplies a column-names object through ColumnNames. The AutoDual attribute exposes
' the public members to COM as a dual interface whose layout follows member order, so reordering
' members changes what COM clients bind to.
Imports System
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RecebidasPontuacaoCampanhaInfo
    Inherits Talledex.UAU.DAL.Info

    Protected _Num_rpc As Long
    Protected _NumRpd_rpc As Long
    Protected _NumCd_rpc As Integer

    #Region "Constructors"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigns through the properties rather than the fields, so an overriding setter in a subclass
    ''' runs here, before that subclass's own constructor body.
    ''' </summary>
    Public Sub New(ByVal Num_rpc As Long, ByVal NumRpd_rpc As Long, ByVal NumCd_rpc As Integer)
        Me.Num_rpc = Num_rpc
        Me.NumRpd_rpc = NumRpd_rpc
        Me.NumCd_rpc = NumCd_rpc
    End Sub
    #End Region

    Public Overridable Property Num_rpc() As Long
        Get
            Return _Num_rpc
        End Get
        Set(ByVal value As Long)
            _Num_rpc = value
        End Set
    End Property

    Public Overridable Property NumRpd_rpc() As Long
        Get
            Return _NumRpd_rpc
        End Get
        Set(ByVal value As Long)
            _NumRpd_rpc = value
        End Set
    End Property

    Public Overridable Property NumCd_rpc() As Integer
        Get
            Return _NumCd_rpc
        End Get
        Set(ByVal value As Integer)
            _NumCd_rpc = value
        End Set
    End Property

    Public Function ColumnNames() As _RecebidasPontuacaoCampanha.RecebidasPontuacaoCampanhaColumnNames
        ' A Static local in an instance method lives per object, so each instance builds its
        ' column-names object on the first call and returns that same object afterwards.
        Static colNames As _RecebidasPontuacaoCampanha.RecebidasPontuacaoCampanhaColumnNames
        If colNames Is Nothing Then
            colNames = New _RecebidasPontuacaoCampanha.RecebidasPontuacaoCampanhaColumnNames()
        End If
        Return colNames
    End Function
End Class
