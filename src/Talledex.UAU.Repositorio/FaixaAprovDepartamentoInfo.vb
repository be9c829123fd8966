' Carries one row of five values (two strings, two integers and a byte) as an Info-derived data
' object. Values come in through the five-argument constructor or the property setters, which
' store them unchecked in private fields; ColumnNames supplies a column-name object built once per
' instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes every public member to COM through a generated dual interface, so COM callers
''' can bind to these properties either early or late.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FaixaAprovDepartamentoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodCadDepartamentos_fApDep As String
    Private _NumFaixaAp_fApDep As Integer
    Private _NumEstAp_fApDep As Integer
    Private _CodCadCargos_fApDep As String
    ''' <summary>
    ''' A Byte holds 0 to 255, so Sequencia_fApDep cannot store values above 255.
    ''' </summary>
    Private _Sequencia_fApDep As Byte

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Sets values through the Overridable properties, so a subclass setter override runs during
    ''' construction; New() instead leaves the strings as Nothing and the numbers as 0.
    ''' </summary>
    Public Sub New(ByVal CodCadDepartamentos_fApDep As String, ByVal NumFaixaAp_fApDep As Integer, ByVal NumEstAp_fApDep As Integer, ByVal CodCadCargos_fApDep As String, ByVal Sequencia_fApDep As Byte)
        Me.CodCadDepartamentos_fApDep = CodCadDepartamentos_fApDep
        Me.NumFaixaAp_fApDep = NumFaixaAp_fApDep
        Me.NumEstAp_fApDep = NumEstAp_fApDep
        Me.CodCadCargos_fApDep = CodCadCargos_fApDep
        Me.Sequencia_fApDep = Sequencia_fApDep
    End Sub

    Public Overridable Property CodCadDepartamentos_fApDep() As String
        Get
            Return _CodCadDepartamentos_fApDep
        End Get
        Set(ByVal Value As String)
            _CodCadDepartamentos_fApDep = Value
        End Set
    End Property

    Public Overridable Property NumFaixaAp_fApDep() As Integer
        Get
            Return _NumFaixaAp_fApDep
        End Get
        Set(ByVal Value As Integer)
            _NumFaixaAp_fApDep = Value
        End Set
    End Property

    Public Overridable Property NumEstAp_fApDep() As Integer
        Get
            Return _NumEstAp_fApDep
        End Get
        Set(ByVal Value As Integer)
            _NumEstAp_fApDep = Value
        End Set
    End Property

    Public Overridable Property CodCadCargos_fApDep() As String
        Get
            Return _CodCadCargos_fApDep
        End Get
        Set(ByVal Value As String)
            _CodCadCargos_fApDep = Value
        End Set
    End Property

    Public Overridable Property Sequencia_fApDep() As Byte
        Get
            Return _Sequencia_fApDep
        End Get
        Set(ByVal Value As Byte)
            _Sequencia_fApDep = Value
        End Set
    End Property

    Private _columnNames As _FaixaAprovDepartamento.FaixaAprovDepartamentoColumnNames

    ''' <summary>
    ''' Built lazily on the first call and then cached, so repeated calls on one object return the
    ''' same instance.
    ''' </summary>
    Public Function ColumnNames() As _FaixaAprovDepartamento.FaixaAprovDepartamentoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FaixaAprovDepartamento.FaixaAprovDepartamentoColumnNames()
        End If
        Return _columnNames
    End Function

End Class
