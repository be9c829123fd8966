' Holds five values of one ObraResponsavel record (company, obra, person code, cargo code and the
' RespPrincipal_oresp flag) in a mutable object on the DAL Info base class. No field is Nullable,
' so every property reads its type default until assigned. ColumnNames lazily creates and caches
' the column-names object.
#Region " ObraResponsavelInfo "
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraResponsavelInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Nothing until ColumnNames fills it.
    ''' </summary>
    Private _columnNames As _ObraResponsavel.ObraResponsavelColumnNames

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so subclass setter overrides run during
    ''' construction. CodPes_oresp takes any Int32, and CodCargo_oresp may be Nothing, since no
    ''' check is made here.
    ''' </summary>
    Public Sub New(ByVal Empresa_oresp As Int16, ByVal Obra_oresp As String, ByVal CodPes_oresp As Int32, ByVal CodCargo_oresp As String, ByVal RespPrincipal_oresp As Boolean)
        Me.Empresa_oresp = Empresa_oresp
        Me.Obra_oresp = Obra_oresp
        Me.CodPes_oresp = CodPes_oresp
        Me.CodCargo_oresp = CodCargo_oresp
        Me.RespPrincipal_oresp = RespPrincipal_oresp
    End Sub
#End Region

#Region " Propriedades "
    Private _Empresa_oresp As Int16
    Public Overridable Property Empresa_oresp() As Int16
        Get
            Return _Empresa_oresp
        End Get
        Set(ByVal Value As Int16)
            _Empresa_oresp = Value
        End Set
    End Property
    Private _Obra_oresp As String
    Public Overridable Property Obra_oresp() As String
        Get
            Return _Obra_oresp
        End Get
        Set(ByVal Value As String)
            _Obra_oresp = Value
        End Set
    End Property
    Private _CodPes_oresp As Int32
    Public Overridable Property CodPes_oresp() As Int32
        Get
            Return _CodPes_oresp
        End Get
        Set(ByVal Value As Int32)
            _CodPes_oresp = Value
        End Set
    End Property
    Private _CodCargo_oresp As String
    Public Overridable Property CodCargo_oresp() As String
        Get
            Return _CodCargo_oresp
        End Get
        Set(ByVal Value As String)
            _CodCargo_oresp = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to False after the parameterless constructor. It is stored per object only, and
    ''' this class compares it with no other record.
    ''' </summary>
    Private _RespPrincipal_oresp As Boolean
    Public Overridable Property RespPrincipal_oresp() As Boolean
        Get
            Return _RespPrincipal_oresp
        End Get
        Set(ByVal Value As Boolean)
            _RespPrincipal_oresp = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Creates the object only on the first call and returns the cached instance afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ObraResponsavel.ObraResponsavelColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraResponsavel.ObraResponsavelColumnNames
        End If
        Return _columnNames
    End Function

End Class
#End Region
