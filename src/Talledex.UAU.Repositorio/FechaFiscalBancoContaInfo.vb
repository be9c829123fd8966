' Carries one row of six values, all plain value types or strings, as an Info-derived data object.
' Because no field is Nullable, every getter returns its stored value directly and never throws,
' giving 0, Nothing or DateTime.MinValue before assignment. ColumnNames returns a column-name
' object created once per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FechaFiscalBancoContaInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_ffbc As Short
    Private _TipoFef_ffbc As Byte
    ''' <summary>
    ''' Data_ffbc stores the full date and time it is given, so 10:00 and 00:00 on the same day are
    ''' different values here.
    ''' </summary>
    Private _Data_ffbc As Date
    ''' <summary>
    ''' Byte fields such as this one and TipoFef_ffbc hold 0 to 255.
    ''' </summary>
    Private _ContabilSocietario_ffbc As Byte
    ''' <summary>
    ''' NumBanco_ffbc is a Short, with a range of -32768 to 32767.
    ''' </summary>
    Private _NumBanco_ffbc As Short
    Private _Conta_ffbc As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so subclass overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_ffbc As Short, ByVal TipoFef_ffbc As Byte, ByVal Data_ffbc As Date, ByVal ContabilSocietario_ffbc As Byte, ByVal NumBanco_ffbc As Short, ByVal Conta_ffbc As String)
        Me.Empresa_ffbc = Empresa_ffbc
        Me.TipoFef_ffbc = TipoFef_ffbc
        Me.Data_ffbc = Data_ffbc
        Me.ContabilSocietario_ffbc = ContabilSocietario_ffbc
        Me.NumBanco_ffbc = NumBanco_ffbc
        Me.Conta_ffbc = Conta_ffbc
    End Sub

    Public Overridable Property Empresa_ffbc() As Short
        Get
            Return _Empresa_ffbc
        End Get
        Set(ByVal Value As Short)
            _Empresa_ffbc = Value
        End Set
    End Property

    Public Overridable Property TipoFef_ffbc() As Byte
        Get
            Return _TipoFef_ffbc
        End Get
        Set(ByVal Value As Byte)
            _TipoFef_ffbc = Value
        End Set
    End Property

    Public Overridable Property Data_ffbc() As Date
        Get
            Return _Data_ffbc
        End Get
        Set(ByVal Value As Date)
            _Data_ffbc = Value
        End Set
    End Property

    Public Overridable Property ContabilSocietario_ffbc() As Byte
        Get
            Return _ContabilSocietario_ffbc
        End Get
        Set(ByVal Value As Byte)
            _ContabilSocietario_ffbc = Value
        End Set
    End Property

    Public Overridable Property NumBanco_ffbc() As Short
        Get
            Return _NumBanco_ffbc
        End Get
        Set(ByVal Value As Short)
            _NumBanco_ffbc = Value
        End Set
    End Property

    Public Overridable Property Conta_ffbc() As String
        Get
            Return _Conta_ffbc
        End Get
        Set(ByVal Value As String)
            _Conta_ffbc = Value
        End Set
    End Property

    Private _columnNames As _FechaFiscalBancoConta.FechaFiscalBancoContaColumnNames

    ''' <summary>
    ''' Lazily creates and caches the column-name object, so later calls return the same instance.
    ''' </summary>
    Public Function ColumnNames() As _FechaFiscalBancoConta.FechaFiscalBancoContaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FechaFiscalBancoConta.FechaFiscalBancoContaColumnNames()
        End If
        Return _columnNames
    End Function

End Class
