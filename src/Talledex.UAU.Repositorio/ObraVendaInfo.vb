' Holds one record's four values, an Integer, a Short and two strings, behind overridable
' properties, filled by the four-argument constructor or one at a time after the empty one. The
' Protected fields are open to subclasses. ColumnNames returns a column-names object that is
' created lazily and then kept per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' The COM dual interface follows the order of the public members, so that order must stay fixed
''' for early-bound clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraVendaInfo
    Inherits Info
    ''' <summary>
    ''' Protected, so derived classes can reach these fields without going through the overridable
    ''' properties.
    ''' </summary>
    Protected _Num_obrv As Integer
    Protected _Empresa_obrv As Short
    Protected _Obra_obrv As String
    Protected _ContratoFinanciamento_obrv As String


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each value passes through its property setter, so derived overrides apply here as well.
    ''' </summary>
    Public Sub New(ByVal Num_obrv As Integer, ByVal Empresa_obrv As Short, ByVal Obra_obrv As String, ByVal ContratoFinanciamento_obrv As String)
        Me.Num_obrv = Num_obrv
        Me.Empresa_obrv = Empresa_obrv
        Me.Obra_obrv = Obra_obrv
        Me.ContratoFinanciamento_obrv = ContratoFinanciamento_obrv
    End Sub


    Public Overridable Property Num_obrv() As Integer
        Get
            Return _Num_obrv
        End Get
        Set(ByVal Value As Integer)
            _Num_obrv = Value
        End Set
    End Property


    Public Overridable Property Empresa_obrv() As Short
        Get
            Return _Empresa_obrv
        End Get
        Set(ByVal Value As Short)
            _Empresa_obrv = Value
        End Set
    End Property


    Public Overridable Property Obra_obrv() As String
        Get
            Return _Obra_obrv
        End Get
        Set(ByVal Value As String)
            _Obra_obrv = Value
        End Set
    End Property


    Public Overridable Property ContratoFinanciamento_obrv() As String
        Get
            Return _ContratoFinanciamento_obrv
        End Get
        Set(ByVal Value As String)
            _ContratoFinanciamento_obrv = Value
        End Set
    End Property

    ''' <summary>
    ''' Built on first use and cached in _columnNames for the remaining calls.
    ''' </summary>
    Public Function ColumnNames() As _ObraVenda.ObraVendaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraVenda.ObraVendaColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _ObraVenda.ObraVendaColumnNames
End Class
