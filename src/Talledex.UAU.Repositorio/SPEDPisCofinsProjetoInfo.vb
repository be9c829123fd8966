' Pairs two Int32 _spcp values in an Info-derived record exposed to COM by an automatically
' generated dual interface, with ColumnNames returning one cached column-names object per
' instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SPEDPisCofinsProjetoInfo

    Inherits Info

#Region "Variaveis Locais"

    Private _NumMpprj_spcp As Int32 

    Private _NumCspc_spcp As Int32 


#End Region

#Region "Construtores"

    ''' <summary>
    ''' Both fields start at 0 when this constructor is used.
    ''' </summary>
    Public Sub New()
        'Construtor vazio
    End Sub

    ''' <summary>
    ''' Me. selects the properties, since the parameters carry the same names; unqualified, each
    ''' assignment would target the parameter itself.
    ''' </summary>
    Public Sub New(ByVal _
                   NumMpprj_spcp As Int32, ByVal _
                   NumCspc_spcp As Int32)

        Me.NumMpprj_spcp = NumMpprj_spcp
        Me.NumCspc_spcp = NumCspc_spcp

    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property NumMpprj_spcp() As Int32
        Get
            Return _NumMpprj_spcp
        End Get
        Set(ByVal Value As Int32)
            _NumMpprj_spcp = Value
        End Set
    End Property

    Public Overridable Property NumCspc_spcp() As Int32
        Get
            Return _NumCspc_spcp
        End Get
        Set(ByVal Value As Int32)
            _NumCspc_spcp = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    Private _columnNames As _SPEDPisCofinsProjeto.SPEDPisCofinsProjetoColumnNames
    ''' <summary>
    ''' Built on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNames() As _SPEDPisCofinsProjeto.SPEDPisCofinsProjetoColumnNames
        If _columnNames Is Nothing Then _columnNames = New _SPEDPisCofinsProjeto.SPEDPisCofinsProjetoColumnNames
        Return _columnNames
    End Function

#End Region

End Class
