' Holds one row of per-user report-parameter data as a plain object built on Info. Eight backing
' fields are each exposed through an Overridable property, and ColumnNames lazily builds and
' caches a column-name object from the DAL namespace. Data enters in one of two ways: through the
' eight-argument constructor, which routes every value through the property setters, or through
' the parameterless constructor followed by individual property sets.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM clients see a generated dual interface carrying every public member, so
''' renaming, reordering or retyping a public member changes the interface COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RelatorioParametroUsuarioInfo
    Inherits Info
  
    ''' <summary>
    ''' The backing fields are Protected, so a derived class can write them directly and bypass any
    ''' property override; after the parameterless constructor the Integer and Byte fields hold 0
    ''' and the String fields hold Nothing.
    ''' </summary>
    Protected _NumEtcRelp_rpu As Integer
    Protected _NumConsRelp_rpu As Integer
    Protected _NumEcgRelp_rpu As Integer
    Protected _ParametroRelp_rpu As String
    Protected _IntExtConsRelp_rpu As Byte
    Protected _IntExtEstrutRelp_rpu As Byte
    Protected _Usr_rpu As String
    Protected _ValorDef_rpu As String

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each parameter shares its name with a property, so the assignments below need Me. to reach
    ''' the property rather than the parameter; because they go through the setters, a derived class
    ''' that overrides a property sees its own logic run during construction.
    ''' </summary>
    Public Sub New(ByVal NumEtcRelp_rpu As Integer, ByVal NumConsRelp_rpu As Integer, ByVal NumEcgRelp_rpu As Integer, ByVal ParametroRelp_rpu As String _
                  , ByVal IntExtConsRelp_rpu As Byte, ByVal IntExtEstrutRelp_rpu As Byte, ByVal Usr_rpu As String, ByVal ValorDef_rpu As String)
        Me.NumEtcRelp_rpu = NumEtcRelp_rpu
        Me.NumConsRelp_rpu = NumConsRelp_rpu
        Me.NumEcgRelp_rpu = NumEcgRelp_rpu
        Me.ParametroRelp_rpu = ParametroRelp_rpu
        Me.IntExtConsRelp_rpu = IntExtConsRelp_rpu        
        Me.IntExtEstrutRelp_rpu = IntExtEstrutRelp_rpu
        Me.Usr_rpu = Usr_rpu
        Me.ValorDef_rpu = ValorDef_rpu
    End Sub
#End Region

#Region " Propriedades "
    Public Overridable Property NumEtcRelp_rpu() As Integer
        Get
            Return _NumEtcRelp_rpu
        End Get
        Set(ByVal Value As Integer)
            _NumEtcRelp_rpu = Value
        End Set
    End Property

    Public Overridable Property NumConsRelp_rpu() As Integer
        Get
            Return _NumConsRelp_rpu
        End Get
        Set(ByVal Value As Integer)
            _NumConsRelp_rpu = Value
        End Set
    End Property

    Public Overridable Property NumEcgRelp_rpu() As Integer
        Get
            Return _NumEcgRelp_rpu
        End Get
        Set(ByVal Value As Integer)
            _NumEcgRelp_rpu = Value
        End Set
    End Property

    Public Overridable Property ParametroRelp_rpu() As String
        Get
            Return _ParametroRelp_rpu
        End Get
        Set(ByVal Value As String)
            _ParametroRelp_rpu = Value
        End Set
    End Property

    Public Overridable Property IntExtConsRelp_rpu() As Byte
        Get
            Return _IntExtConsRelp_rpu
        End Get
        Set(ByVal Value As Byte)
            _IntExtConsRelp_rpu = Value
        End Set
    End Property

    Public Overridable Property IntExtEstrutRelp_rpu() As Byte
        Get
            Return _IntExtEstrutRelp_rpu
        End Get
        Set(ByVal Value As Byte)
            _IntExtEstrutRelp_rpu = Value
        End Set
    End Property

    Public Overridable Property Usr_rpu() As String
        Get
            Return _Usr_rpu
        End Get
        Set(ByVal Value As String)
            _Usr_rpu = Value
        End Set
    End Property

    Public Overridable Property ValorDef_rpu() As String
        Get
            Return _ValorDef_rpu
        End Get
        Set(ByVal Value As String)
            _ValorDef_rpu = Value
        End Set
    End Property

#Region " ColumnNames "
    ' Usado pelo método ColumnNames() para evitar constante criação de objetos
    ' desnecessários.
    Dim cng As _RelatorioParametroUsuario.RelatorioParametroUsuarioColumnNames

#End Region
#End Region

#Region " Metodos "
        ''' <summary>
    ''' Retorna um objeto com os nomes das colunas da tabela ou view que esta
    ''' classe representa.  Pode ser usado ao criar expressões de critérios
    ''' (<c>Criteria</c>), ordenações (<c>SortOrder</c>) e assim por diante,
    ''' onde se necessita usar o nome da coluna.
    ''' </summary>
    Public Function ColumnNames() As _RelatorioParametroUsuario.RelatorioParametroUsuarioColumnNames
        ' The first call finds cng Nothing, creates the column-name object and keeps it; every
        ' later call on the same instance returns that same object, so each instance builds at
        ' most one.
        If cng Is Nothing Then
            cng = New _RelatorioParametroUsuario.RelatorioParametroUsuarioColumnNames
        End If

        Return cng
    End Function
#End Region

End Class
