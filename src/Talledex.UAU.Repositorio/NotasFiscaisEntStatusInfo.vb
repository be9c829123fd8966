' Holds one status record as six plain values, each kept in a private field behind an overridable
' property, and hands out a column-names object that is cached per instance. Callers either create
' an empty instance and assign properties one at a time, or pass every value to the full
' constructor, which routes each one through its property setter. No value is checked, trimmed or
' converted on the way in.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members in declaration order,
''' so adding, removing or reordering members changes the interface that early-bound COM clients
''' were built against.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisEntStatusInfo
    Inherits Info

    ''' <summary>
    ''' COM creation needs this parameterless constructor; it leaves the numbers at 0, UsrAlt_nfes
    ''' at Nothing and DataAlt_nfes at DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties rather than the private fields, so any subclass override of a
    ''' setter runs during construction.
    ''' </summary>
    Public Sub New(ByVal Num_nfes As Integer, ByVal Empresa_nfes As Int16, ByVal NumNfe_nfes As Integer, ByVal Status_nfes As Byte, ByVal UsrAlt_nfes As String, ByVal DataAlt_nfes As DateTime)
        Me.Num_nfes = Num_nfes
        Me.Empresa_nfes = Empresa_nfes
        Me.NumNfe_nfes = NumNfe_nfes
        Me.Status_nfes = Status_nfes
        Me.UsrAlt_nfes = UsrAlt_nfes
        Me.DataAlt_nfes = DataAlt_nfes
    End Sub

    Private _Num_nfes As Integer
    Public Overridable Property Num_nfes() As Integer
        Get
            Return _Num_nfes
        End Get
        Set(ByVal value As Integer)
            _Num_nfes = value
        End Set
    End Property

    Private _Empresa_nfes As Int16
    Public Overridable Property Empresa_nfes() As Int16
        Get
            Return _Empresa_nfes
        End Get
        Set(ByVal value As Int16)
            _Empresa_nfes = value
        End Set
    End Property

    Private _NumNfe_nfes As Integer
    Public Overridable Property NumNfe_nfes() As Integer
        Get
            Return _NumNfe_nfes
        End Get
        Set(ByVal value As Integer)
            _NumNfe_nfes = value
        End Set
    End Property

    Private _Status_nfes As Byte
    Public Overridable Property Status_nfes() As Byte
        Get
            Return _Status_nfes
        End Get
        Set(ByVal value As Byte)
            _Status_nfes = value
        End Set
    End Property

    Private _UsrAlt_nfes As String
    Public Overridable Property UsrAlt_nfes() As String
        Get
            Return _UsrAlt_nfes
        End Get
        Set(ByVal value As String)
            _UsrAlt_nfes = value
        End Set
    End Property

    Private _DataAlt_nfes As DateTime
    Public Overridable Property DataAlt_nfes() As DateTime
        Get
            Return _DataAlt_nfes
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_nfes = value
        End Set
    End Property

    Private ccl As _NotasFiscaisEntStatus.NotasFiscaisEntStatusColumnNames
    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance on every
    ''' later call on this object.
    ''' </summary>
    Public Function ColumnNames() As _NotasFiscaisEntStatus.NotasFiscaisEntStatusColumnNames
        If ccl Is Nothing Then ccl = New _NotasFiscaisEntStatus.NotasFiscaisEntStatusColumnNames
        Return ccl
    End Function

End Class
