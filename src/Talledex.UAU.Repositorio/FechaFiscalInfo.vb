' Carries one row of nine values as an Info-derived data object, with two Booleans, several Byte
' fields and two Nullable fields. Plain fields read back defaults (0, False, DateTime.MinValue)
' after New(). Anexos_Fef and DataEncerramentoAtividade_Fef unwrap with .Value and must be set
' before they are read. ColumnNames returns a column-name object created once per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FechaFiscalInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_Fef As Short
    Private _Tipo_Fef As Byte
    ''' <summary>
    ''' Data_Fef stores the full DateTime it is given, with no trimming.
    ''' </summary>
    Private _Data_Fef As Date
    Private _Status_Fef As Byte
    ''' <summary>
    ''' Anexos_Fef and DataEncerramentoAtividade_Fef start empty. Their public properties are
    ''' non-nullable, so once set they cannot be returned to empty through this class.
    ''' </summary>
    Private _Anexos_Fef As Nullable(Of Byte)
    Private _ContabilSocietario_fef As Byte
    ''' <summary>
    ''' Both Booleans default to False after New().
    ''' </summary>
    Private _EncerramentoAtividade_fef As Boolean
    Private _ApuracaoContabil_Fef As Boolean
    Private _DataEncerramentoAtividade_Fef As Nullable(Of Date)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The constructor always stores a DataEncerramentoAtividade_Fef value, whatever
    ''' EncerramentoAtividade_fef holds, and no rule in this class ties the flag to the date.
    ''' Assignments run through the Overridable properties.
    ''' </summary>
    Public Sub New(ByVal Empresa_Fef As Short, ByVal Tipo_Fef As Byte, ByVal Data_Fef As Date, ByVal Status_Fef As Byte, ByVal Anexos_Fef As Byte, ByVal ContabilSocietario_fef As Byte, ByVal EncerramentoAtividade_fef As Boolean, ByVal ApuracaoContabil_Fef As Boolean, ByVal DataEncerramentoAtividade_Fef As Date)
        Me.Empresa_Fef = Empresa_Fef
        Me.Tipo_Fef = Tipo_Fef
        Me.Data_Fef = Data_Fef
        Me.Status_Fef = Status_Fef
        Me.Anexos_Fef = Anexos_Fef
        Me.ContabilSocietario_fef = ContabilSocietario_fef
        Me.EncerramentoAtividade_fef = EncerramentoAtividade_fef
        Me.ApuracaoContabil_Fef = ApuracaoContabil_Fef
        Me.DataEncerramentoAtividade_Fef = DataEncerramentoAtividade_Fef
    End Sub

    Public Overridable Property Empresa_Fef() As Short
        Get
            Return _Empresa_Fef
        End Get
        Set(ByVal Value As Short)
            _Empresa_Fef = Value
        End Set
    End Property

    Public Overridable Property Tipo_Fef() As Byte
        Get
            Return _Tipo_Fef
        End Get
        Set(ByVal Value As Byte)
            _Tipo_Fef = Value
        End Set
    End Property

    Public Overridable Property Data_Fef() As Date
        Get
            Return _Data_Fef
        End Get
        Set(ByVal Value As Date)
            _Data_Fef = Value
        End Set
    End Property

    Public Overridable Property Status_Fef() As Byte
        Get
            Return _Status_Fef
        End Get
        Set(ByVal Value As Byte)
            _Status_Fef = Value
        End Set
    End Property

    Public Overridable Property Anexos_Fef() As Byte
        Get
            ' Throws InvalidOperationException if Anexos_Fef was never assigned; an assigned 0
            ' reads back as 0.
            Return _Anexos_Fef.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Fef = Value
        End Set
    End Property

    Public Overridable Property ContabilSocietario_fef() As Byte
        Get
            Return _ContabilSocietario_fef
        End Get
        Set(ByVal Value As Byte)
            _ContabilSocietario_fef = Value
        End Set
    End Property

    Public Overridable Property EncerramentoAtividade_fef() As Boolean
        Get
            Return _EncerramentoAtividade_fef
        End Get
        Set(ByVal Value As Boolean)
            _EncerramentoAtividade_fef = Value
        End Set
    End Property

    Public Overridable Property ApuracaoContabil_Fef() As Boolean
        Get
            Return _ApuracaoContabil_Fef
        End Get
        Set(ByVal Value As Boolean)
            _ApuracaoContabil_Fef = Value
        End Set
    End Property

    Public Overridable Property DataEncerramentoAtividade_Fef() As Date
        Get
            ' Same rule: reading before any assignment throws instead of returning
            ' DateTime.MinValue.
            Return _DataEncerramentoAtividade_Fef.Value
        End Get
        Set(ByVal Value As Date)
            _DataEncerramentoAtividade_Fef = Value
        End Set
    End Property

    Private _columnNames As _FechaFiscal.FechaFiscalColumnNames

    Public Function ColumnNames() As _FechaFiscal.FechaFiscalColumnNames
        ' Creates the column-name object on the first call only and returns the cached instance
        ' afterwards.
        If _columnNames Is Nothing Then
            _columnNames = New _FechaFiscal.FechaFiscalColumnNames()
        End If
        Return _columnNames
    End Function

End Class
