' Stores six values (four strings, one Integer and one Boolean) behind Overridable properties and
' provides a column-names object that is built once per instance. The full constructor assigns
' every value through its setter, while the empty constructor leaves strings at Nothing, the
' Integer at 0 and the Boolean at False. The backing fields are Private here, so derived classes
' reach the data only through the properties.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._NovidadesVersao
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual generates a dual COM interface from the public members, so their order and signatures
''' are visible to early-bound COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NovidadesVersaoInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="NovidadesVersaoInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="NovidadesVersaoInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal Modulo_NvV As String, ByVal Versao_NvV As String, ByVal NumTarefa_NvV As Integer, ByVal DescrTarefa_NvV As String, ByVal TarefaCritica_NvV As Boolean, ByVal CodFrm_NvV As String)
        ' Each argument goes through an Overridable setter, so derived overrides see these values
        ' during construction.
        Me.Modulo_NvV = Modulo_NvV
        Me.Versao_NvV = Versao_NvV
        Me.NumTarefa_NvV = NumTarefa_NvV
        Me.DescrTarefa_NvV = DescrTarefa_NvV
        Me.TarefaCritica_NvV = TarefaCritica_NvV
        Me.CodFrm_NvV = CodFrm_NvV
    End Sub

    ''' <summary>
    ''' Private storage means a derived class that overrides a property cannot read this field and
    ''' must call MyBase to reach the stored value.
    ''' </summary>
    Private _Modulo_NvV As String

    ''' <summary>
    ''' Campo Modulo_NvV.
    ''' </summary>
    Public Overridable Property Modulo_NvV() As String
        Get
            Return _Modulo_NvV
        End Get
        Set(ByVal value As String)
            _Modulo_NvV = value
        End Set
    End Property


    Private _Versao_NvV As String

    ''' <summary>
    ''' Campo Versao_NvV.
    ''' </summary>
    Public Overridable Property Versao_NvV() As String
        Get
            Return _Versao_NvV
        End Get
        Set(ByVal value As String)
            _Versao_NvV = value
        End Set
    End Property


    ''' <summary>
    ''' NumTarefa_NvV is an Integer that reads 0 on an instance that has not been filled.
    ''' </summary>
    Private _NumTarefa_NvV As Integer

    ''' <summary>
    ''' Campo NumTarefa_NvV.
    ''' </summary>
    Public Overridable Property NumTarefa_NvV() As Integer
        Get
            Return _NumTarefa_NvV
        End Get
        Set(ByVal value As Integer)
            _NumTarefa_NvV = value
        End Set
    End Property


    Private _DescrTarefa_NvV As String

    ''' <summary>
    ''' Campo DescrTarefa_NvV.
    ''' </summary>
    Public Overridable Property DescrTarefa_NvV() As String
        Get
            Return _DescrTarefa_NvV
        End Get
        Set(ByVal value As String)
            _DescrTarefa_NvV = value
        End Set
    End Property


    ''' <summary>
    ''' TarefaCritica_NvV defaults to False, so an unfilled instance looks the same as one
    ''' explicitly set to False.
    ''' </summary>
    Private _TarefaCritica_NvV As Boolean

    ''' <summary>
    ''' Campo TarefaCritica_NvV.
    ''' </summary>
    Public Overridable Property TarefaCritica_NvV() As Boolean
        Get
            Return _TarefaCritica_NvV
        End Get
        Set(ByVal value As Boolean)
            _TarefaCritica_NvV = value
        End Set
    End Property


    Private _CodFrm_NvV As String

    ''' <summary>
    ''' Campo CodFrm_NvV. - ATEN  DEVE EXISTIR CST COM O NOME DO FORM
    ''' </summary>
    Public Overridable Property CodFrm_NvV() As String
        Get
            ' The stored code is returned unchanged; nothing here confirms that a matching form
            ' exists.
            Return _CodFrm_NvV
        End Get
        Set(ByVal value As String)
            ' Any string, including Nothing, is accepted without checks.
            _CodFrm_NvV = value
        End Set
    End Property


    ''' <summary>
    ''' Cache for ColumnNames; it is Nothing until the first call.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private ccs As NovidadesVersaoColumnNames

    Public Function ColumnNames() As NovidadesVersaoColumnNames
        ' The object is built lazily on first use and then returned for every subsequent call.
        If ccs Is Nothing Then
            ccs = New NovidadesVersaoColumnNames
        End If
        Return ccs
    End Function
End Class
