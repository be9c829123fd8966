''' <summary>
''' Holds a ten-field record keyed by an Int64 Num_lrcf, with Int16, Int32, Byte, String and
''' DateTime values. The constructor sets all ten through their properties; the parameterless
''' constructor leaves them at defaults. ColumnNames supplies a lazily created
''' LogReconhecimentoControleFinanceiroColumnNames that is reused per record. The AutoDual interface
''' publishes all public members to COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogReconhecimentoControleFinanceiroInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigns through the Overridable properties, so any subclass override of a setter runs during
    ''' construction, before the subclass constructor body.
    ''' </summary>
    Public Sub New(ByVal Num_lrcf As Int64, ByVal EmpresaEs_lrcf As Int16, ByVal BancoEs_lrcf As Int16, ByVal ContaEs_lrcf As String, ByVal NumEs_lrcf As Int32, ByVal EntSaiEs_lrcf As Byte, ByVal CodMotivo_lrcf As Int16, ByVal UsrCad_lrcf As String, ByVal DataCad_lrcf As DateTime, ByVal Obs_lrcf As String)
        Me.Num_lrcf = Num_lrcf
        Me.EmpresaEs_lrcf = EmpresaEs_lrcf
        Me.BancoEs_lrcf = BancoEs_lrcf
        Me.ContaEs_lrcf = ContaEs_lrcf
        Me.NumEs_lrcf = NumEs_lrcf
        Me.EntSaiEs_lrcf = EntSaiEs_lrcf
        Me.CodMotivo_lrcf = CodMotivo_lrcf
        Me.UsrCad_lrcf = UsrCad_lrcf
        Me.DataCad_lrcf = DataCad_lrcf
        Me.Obs_lrcf = Obs_lrcf
    End Sub
    ''' <summary>
    ''' This is an Int64 key, unlike the Int32 keys of most other records in this folder, so values
    ''' above 2,147,483,647 fit here.
    ''' </summary>
    Private _Num_lrcf As Int64
    Public Overridable Property Num_lrcf() As Int64
        Get
            Return _Num_lrcf
        End Get
        Set(ByVal Value As Int64)
            _Num_lrcf = Value
        End Set
    End Property
    ''' <summary>
    ''' These are plain Int16 fields, not Int16? as Empresa_LogPerm is in LogPermissaoInfo. An unset
    ''' value therefore reads 0 here instead of throwing.
    ''' </summary>
    Private _EmpresaEs_lrcf As Int16
    Public Overridable Property EmpresaEs_lrcf() As Int16
        Get
            Return _EmpresaEs_lrcf
        End Get
        Set(ByVal Value As Int16)
            _EmpresaEs_lrcf = Value
        End Set
    End Property
    Private _BancoEs_lrcf As Int16
    Public Overridable Property BancoEs_lrcf() As Int16
        Get
            Return _BancoEs_lrcf
        End Get
        Set(ByVal Value As Int16)
            _BancoEs_lrcf = Value
        End Set
    End Property
    Private _ContaEs_lrcf As String
    Public Overridable Property ContaEs_lrcf() As String
        Get
            Return _ContaEs_lrcf
        End Get
        Set(ByVal Value As String)
            _ContaEs_lrcf = Value
        End Set
    End Property
    Private _NumEs_lrcf As Int32
    Public Overridable Property NumEs_lrcf() As Int32
        Get
            Return _NumEs_lrcf
        End Get
        Set(ByVal Value As Int32)
            _NumEs_lrcf = Value
        End Set
    End Property
    ''' <summary>
    ''' Byte field, so EntSaiEs_lrcf holds only 0 to 255; converting a larger value into it throws
    ''' OverflowException.
    ''' </summary>
    Private _EntSaiEs_lrcf As Byte
    Public Overridable Property EntSaiEs_lrcf() As Byte
        Get
            Return _EntSaiEs_lrcf
        End Get
        Set(ByVal Value As Byte)
            _EntSaiEs_lrcf = Value
        End Set
    End Property
    Private _CodMotivo_lrcf As Int16
    Public Overridable Property CodMotivo_lrcf() As Int16
        Get
            Return _CodMotivo_lrcf
        End Get
        Set(ByVal Value As Int16)
            _CodMotivo_lrcf = Value
        End Set
    End Property
    Private _UsrCad_lrcf As String
    Public Overridable Property UsrCad_lrcf() As String
        Get
            Return _UsrCad_lrcf
        End Get
        Set(ByVal Value As String)
            _UsrCad_lrcf = Value
        End Set
    End Property
    Private _DataCad_lrcf As DateTime
    Public Overridable Property DataCad_lrcf() As DateTime
        Get
            Return _DataCad_lrcf
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_lrcf = Value
        End Set
    End Property
    Private _Obs_lrcf As String
    Public Overridable Property Obs_lrcf() As String
        Get
            Return _Obs_lrcf
        End Get
        Set(ByVal Value As String)
            _Obs_lrcf = Value
        End Set
    End Property
    ''' <summary>
    ''' Created on the first ColumnNames call and then returned unchanged on every later call for
    ''' this record.
    ''' </summary>
    Private _columnNames As _LogReconhecimentoControleFinanceiro.LogReconhecimentoControleFinanceiroColumnNames
    Public Function ColumnNames() As _LogReconhecimentoControleFinanceiro.LogReconhecimentoControleFinanceiroColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogReconhecimentoControleFinanceiro.LogReconhecimentoControleFinanceiroColumnNames
        Return _columnNames
    End Function
End Class
