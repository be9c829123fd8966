' Carries twenty values in Protected fields behind Overridable properties. Subclasses can write
' the fields directly and so skip any overridden setter. Three fields, _MesFisc_ls, _NumSeq_ls and
' _EmpresaInvestida_ls, are Nullable behind plain-typed properties whose getters read .Value, so
' each throws InvalidOperationException until it has a value. The twenty-argument constructor
' fills them all. ColumnNames caches one companion object per instance.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes public members, inherited ones included, as a COM dual interface whose layout
''' follows member order, so changing that order breaks early-bound COM clients compiled against the
''' old layout.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class LancSocietarioInfo
    Inherits Info


    ''' <summary>
    ''' A Long, so it can hold numbers above the Integer limit of 2,147,483,647. It reads 0 when
    ''' unset.
    ''' </summary>
    Protected _Num_ls As Long

    Protected _Empresa_ls As Short

    ''' <summary>
    ''' A plain Date, unlike Data_lf in LancFiscalInfo, so Data_ls never throws and reads
    ''' Date.MinValue when unset.
    ''' </summary>
    Protected _Data_ls As Date

    Protected _ValLanc_ls As Double

    Protected _UsrCad_ls As String

    Protected _Conta_ls As String

    Protected _Acao_ls As String

    Protected _Obs_ls As String

    ''' <summary>
    ''' A Byte limited to 0 to 255, reading 0 when never assigned.
    ''' </summary>
    Protected _Tipo_ls As Byte

    Protected _Obra_ls As String

    ''' <summary>
    ''' Nothing until MesFisc_ls is set. Because the field is Protected, a subclass can also reset
    ''' it to Nothing directly, after which the getter throws InvalidOperationException.
    ''' </summary>
    Protected _MesFisc_ls As Nullable(Of DateTime)

    Protected _TipoProc_ls As String

    ''' <summary>
    ''' A Nullable(Of Double). Assigning 0 through NumSeq_ls stores a real 0 with HasValue True,
    ''' distinct from the empty state left by the empty constructor.
    ''' </summary>
    Protected _NumSeq_ls As Nullable(Of Double)

    Protected _IDLanc_ls As String

    Protected _ContaCPartida_ls As String

    Protected _Ano_ls As Short

    Protected _Historico_ls As String

    Protected _NumMsc_ls As Short

    ''' <summary>
    ''' Nothing until EmpresaInvestida_ls is assigned. It is independent of _Empresa_ls.
    ''' </summary>
    Protected _EmpresaInvestida_ls As Nullable(Of Short)

    ''' <summary>
    ''' Plain Date, reading Date.MinValue when unset.
    ''' </summary>
    Protected _DataCad_ls As Date


    Public Sub New()

    End Sub


    ''' <summary>
    ''' Positional, with 20 parameters, including consecutive Strings from UsrCad_ls to Obs_ls, so a
    ''' swapped pair of those compiles and lands in the wrong properties. Plain-typed parameters
    ''' leave every Nullable field holding a value. Assignments run through the Overridable setters.
    ''' </summary>
    Public Sub New(ByVal Num_ls As Long, ByVal Empresa_ls As Short, ByVal Data_ls As System.DateTime, ByVal ValLanc_ls As Double, ByVal UsrCad_ls As String, ByVal Conta_ls As String, ByVal Acao_ls As String, ByVal Obs_ls As String, ByVal Tipo_ls As Byte, ByVal Obra_ls As String, ByVal MesFisc_ls As System.DateTime, ByVal TipoProc_ls As String, ByVal NumSeq_ls As Double, ByVal IDLanc_ls As String, ByVal ContaCPartida_ls As String, ByVal Ano_ls As Short, ByVal Historico_ls As String, ByVal NumMsc_ls As Short, ByVal EmpresaInvestida_ls As Short, ByVal DataCad_ls As System.DateTime)
        Me.Num_ls = Num_ls
        Me.Empresa_ls = Empresa_ls
        Me.Data_ls = Data_ls
        Me.ValLanc_ls = ValLanc_ls
        Me.UsrCad_ls = UsrCad_ls
        Me.Conta_ls = Conta_ls
        Me.Acao_ls = Acao_ls
        Me.Obs_ls = Obs_ls
        Me.Tipo_ls = Tipo_ls
        Me.Obra_ls = Obra_ls
        Me.MesFisc_ls = MesFisc_ls
        Me.TipoProc_ls = TipoProc_ls
        Me.NumSeq_ls = NumSeq_ls
        Me.IDLanc_ls = IDLanc_ls
        Me.ContaCPartida_ls = ContaCPartida_ls
        Me.Ano_ls = Ano_ls
        Me.Historico_ls = Historico_ls
        Me.NumMsc_ls = NumMsc_ls
        Me.EmpresaInvestida_ls = EmpresaInvestida_ls
        Me.DataCad_ls = DataCad_ls
    End Sub


    Public  Overridable Property Num_ls As Long
        Get
            Return _Num_ls
        End Get
        Set(ByVal Value As Long)
            _Num_ls = Value
        End Set
    End Property


    Public  Overridable Property Empresa_ls As Short
        Get
            Return _Empresa_ls
        End Get
        Set(ByVal Value As Short)
            _Empresa_ls = Value
        End Set
    End Property


    Public  Overridable Property Data_ls As Date
        Get
            Return _Data_ls
        End Get
        Set(ByVal Value As Date)
            _Data_ls = Value
        End Set
    End Property


    Public  Overridable Property ValLanc_ls As Double
        Get
            Return _ValLanc_ls
        End Get
        Set(ByVal Value As Double)
            _ValLanc_ls = Value
        End Set
    End Property


    Public  Overridable Property UsrCad_ls As String
        Get
            Return _UsrCad_ls
        End Get
        Set(ByVal Value As String)
            _UsrCad_ls = Value
        End Set
    End Property


    Public  Overridable Property Conta_ls As String
        Get
            Return _Conta_ls
        End Get
        Set(ByVal Value As String)
            _Conta_ls = Value
        End Set
    End Property


    Public  Overridable Property Acao_ls As String
        Get
            Return _Acao_ls
        End Get
        Set(ByVal Value As String)
            _Acao_ls = Value
        End Set
    End Property


    Public  Overridable Property Obs_ls As String
        Get
            Return _Obs_ls
        End Get
        Set(ByVal Value As String)
            _Obs_ls = Value
        End Set
    End Property


    Public  Overridable Property Tipo_ls As Byte
        Get
            Return _Tipo_ls
        End Get
        Set(ByVal Value As Byte)
            _Tipo_ls = Value
        End Set
    End Property


    Public  Overridable Property Obra_ls As String
        Get
            Return _Obra_ls
        End Get
        Set(ByVal Value As String)
            _Obra_ls = Value
        End Set
    End Property


    Public  Overridable Property MesFisc_ls As Date
        Get
            ' Throws InvalidOperationException while _MesFisc_ls is Nothing.
            Return _MesFisc_ls.Value
        End Get
        Set(ByVal Value As Date)
            _MesFisc_ls = Value
        End Set
    End Property


    Public  Overridable Property TipoProc_ls As String
        Get
            Return _TipoProc_ls
        End Get
        Set(ByVal Value As String)
            _TipoProc_ls = Value
        End Set
    End Property


    Public  Overridable Property NumSeq_ls As Double
        Get
            ' .Value throws InvalidOperationException if no value has been stored in _NumSeq_ls.
            Return _NumSeq_ls.Value
        End Get
        Set(ByVal Value As Double)
            _NumSeq_ls = Value
        End Set
    End Property


    Public  Overridable Property IDLanc_ls As String
        Get
            Return _IDLanc_ls
        End Get
        Set(ByVal Value As String)
            _IDLanc_ls = Value
        End Set
    End Property


    Public  Overridable Property ContaCPartida_ls As String
        Get
            Return _ContaCPartida_ls
        End Get
        Set(ByVal Value As String)
            _ContaCPartida_ls = Value
        End Set
    End Property


    Public  Overridable Property Ano_ls As Short
        Get
            Return _Ano_ls
        End Get
        Set(ByVal Value As Short)
            _Ano_ls = Value
        End Set
    End Property


    Public  Overridable Property Historico_ls As String
        Get
            Return _Historico_ls
        End Get
        Set(ByVal Value As String)
            _Historico_ls = Value
        End Set
    End Property


    Public  Overridable Property NumMsc_ls As Short
        Get
            Return _NumMsc_ls
        End Get
        Set(ByVal Value As Short)
            _NumMsc_ls = Value
        End Set
    End Property


    Public  Overridable Property EmpresaInvestida_ls As Short
        Get
            ' Throws InvalidOperationException while _EmpresaInvestida_ls is Nothing, for example
            ' after the empty constructor.
            Return _EmpresaInvestida_ls.Value
        End Get
        Set(ByVal Value As Short)
            _EmpresaInvestida_ls = Value
        End Set
    End Property


    Public  Overridable Property DataCad_ls As Date
        Get
            Return _DataCad_ls
        End Get
        Set(ByVal Value As Date)
            _DataCad_ls = Value
        End Set
    End Property


    Private _ColumnNames As _LancSocietario.LancSocietarioColumnNames
    ''' <summary>
    ''' Created on the first call only and then reused, so each instance holds at most one.
    ''' </summary>
    Public Function ColumnNames() As _LancSocietario.LancSocietarioColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _LancSocietario.LancSocietarioColumnNames
        End If
        Return _ColumnNames
    End Function
End Class
