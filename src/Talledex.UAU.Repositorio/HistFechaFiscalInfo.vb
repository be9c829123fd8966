' Holds the eleven values of one HistFechaFiscal record in private fields, each exposed as an
' Overridable get/set property with no validation or computation. A caller either starts from the
' parameterless constructor and sets properties one at a time, or passes all eleven values to the
' full constructor, which routes each through its property setter. DataEncerramentoAtividade_hff
' is the one nullable value, so reading it fails until it has been set. ColumnNames returns a
' HistFechaFiscalColumnNames object that is created on the first call and kept for the life of the
' instance.
Option Explicit On
Option Strict On

Imports Talledex.UAU.DAL
Imports System

''' <summary>
''' AutoDual has COM generate a dual class interface from the public members, so adding, removing or
''' reordering properties changes the interface that early-bound COM clients were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistFechaFiscalInfo
    Inherits DAL.Info

#Region "Variables"

    ''' <summary>
    ''' Int16 holds only -32768 to 32767. Under Option Strict, a caller holding an Integer must
    ''' convert explicitly, and CShort(40000) throws OverflowException.
    ''' </summary>
    Private _Empresa_hff As Int16
    ''' <summary>
    ''' Tipo, Status and ContabilSocietario are Byte, so only 0 to 255 fit, and CByte(256) throws
    ''' OverflowException at the caller. No code here checks which values within that range are
    ''' meaningful.
    ''' </summary>
    Private _Tipo_hff As Byte
    Private _Data_hff As Date
    Private _NumHist_hff As Int32
    Private _Status_hff As Byte
    Private _DataAlt_hff As Date
    Private _UsrAlt_hff As String
    Private _ContabilSocietario_hff As Byte
    Private _EncerramentoAtividade_hff As Boolean
    Private _ApuracaoContabil_hff As Boolean
    ''' <summary>
    ''' This is the only nullable field. It stays Nothing after New(), and the setter below can give
    ''' it a value but has no way to put it back to Nothing.
    ''' </summary>
    Private _DataEncerramentoAtividade_hff As Date?

#End Region


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes DataEncerramentoAtividade_hff as a plain Date, so an instance built here always has
    ''' that field set. Use New() when the value is not known.
    ''' </summary>
    Public Sub New(ByVal Empresa_hff As Int16, ByVal Tipo_hff As Byte, ByVal Data_hff As Date, ByVal NumHist_hff As Int32, ByVal Status_hff As Byte, ByVal DataAlt_hff As Date, ByVal UsrAlt_hff As String, ByVal ContabilSocietario_hff As Byte, ByVal EncerramentoAtividade_hff As Boolean, ByVal ApuracaoContabil_hff As Boolean, ByVal DataEncerramentoAtividade_hff As Date)
        ' Assigning through Me targets the Overridable property, not the field, so a subclass
        ' override of any setter runs here, before that subclass's own constructor body.
        Me.Empresa_hff = Empresa_hff
        Me.Tipo_hff = Tipo_hff
        Me.Data_hff = Data_hff
        Me.NumHist_hff = NumHist_hff
        Me.Status_hff = Status_hff
        Me.DataAlt_hff = DataAlt_hff
        Me.UsrAlt_hff = UsrAlt_hff
        Me.ContabilSocietario_hff = ContabilSocietario_hff
        Me.EncerramentoAtividade_hff = EncerramentoAtividade_hff
        Me.ApuracaoContabil_hff = ApuracaoContabil_hff
        Me.DataEncerramentoAtividade_hff = DataEncerramentoAtividade_hff
    End Sub

#Region "Propriedades"

    Public Overridable Property Empresa_hff() As Int16
        Get
            Return _Empresa_hff
        End Get
        Set(ByVal Value As Int16)
            _Empresa_hff = Value
        End Set
    End Property

    Public Overridable Property Tipo_hff() As Byte
        Get
            Return _Tipo_hff
        End Get
        Set(ByVal Value As Byte)
            _Tipo_hff = Value
        End Set
    End Property

    Public Overridable Property Data_hff() As Date
        Get
            Return _Data_hff
        End Get
        Set(ByVal Value As Date)
            _Data_hff = Value
        End Set
    End Property

    Public Overridable Property NumHist_hff() As Int32
        Get
            Return _NumHist_hff
        End Get
        Set(ByVal Value As Int32)
            _NumHist_hff = Value
        End Set
    End Property

    Public Overridable Property Status_hff() As Byte
        Get
            Return _Status_hff
        End Get
        Set(ByVal Value As Byte)
            _Status_hff = Value
        End Set
    End Property

    Public Overridable Property DataAlt_hff() As Date
        Get
            Return _DataAlt_hff
        End Get
        Set(ByVal Value As Date)
            _DataAlt_hff = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_hff() As String
        Get
            Return _UsrAlt_hff
        End Get
        Set(ByVal Value As String)
            _UsrAlt_hff = Value
        End Set
    End Property

    Public Overridable Property ContabilSocietario_hff() As Byte
        Get
            Return _ContabilSocietario_hff
        End Get
        Set(ByVal Value As Byte)
            _ContabilSocietario_hff = Value
        End Set
    End Property

    Public Overridable Property EncerramentoAtividade_hff() As Boolean
        Get
            Return _EncerramentoAtividade_hff
        End Get
        Set(ByVal Value As Boolean)
            _EncerramentoAtividade_hff = Value
        End Set
    End Property

    Public Overridable Property ApuracaoContabil_hff() As Boolean
        Get
            Return _ApuracaoContabil_hff
        End Get
        Set(ByVal Value As Boolean)
            _ApuracaoContabil_hff = Value
        End Set
    End Property

    Public Overridable Property DataEncerramentoAtividade_hff() As Date
        Get
            ' Nullable .Value throws InvalidOperationException while the field is Nothing. That is
            ' the state after New() until this property's setter has run.
            Return _DataEncerramentoAtividade_hff.Value
        End Get
        Set(ByVal Value As Date)
            _DataEncerramentoAtividade_hff = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Shadows hides any inherited member named ColumnNames. A call made through a DAL.Info-typed
    ''' reference binds to the inherited member, not to this one.
    ''' </summary>
    Shadows Function ColumnNames() As _HistFechaFiscal.HistFechaFiscalColumnNames
        ' A Static local in a non-Shared method is kept per instance. Each object therefore
        ' creates its own HistFechaFiscalColumnNames on the first call and returns that same
        ' object on every later call.
        Static columnNamesCache As _HistFechaFiscal.HistFechaFiscalColumnNames
        If columnNamesCache Is Nothing Then
            columnNamesCache = New _HistFechaFiscal.HistFechaFiscalColumnNames()
        End If
        Return columnNamesCache
    End Function


End Class
