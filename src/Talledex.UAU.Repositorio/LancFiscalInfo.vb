' Carries twenty-three values in Protected fields behind Overridable properties. Four of the
' fields, _Data_lf, _MesFisc_lf, _NumSeq_lf and _EmpresaInvestida_lf, are Nullable, while their
' properties expose plain Date, Double or Short. Each of those getters reads .Value, so it throws
' InvalidOperationException until a value is stored. The twenty-three-argument constructor stores
' all four, so only objects built empty, or fields cleared directly by a subclass, are affected.
' ColumnNames caches one companion object per instance.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members, inherited ones included, as a COM dual interface in member
''' order. With this many properties, any reordering or insertion changes the interface that
''' early-bound COM clients rely on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class LancFiscalInfo
    Inherits Info


    ''' <summary>
    ''' A Long, unlike the Integer numbers in the other classes, so it holds values beyond
    ''' 2,147,483,647. It reads 0 when never assigned.
    ''' </summary>
    Protected _Num_lf As Long

    Protected _Empresa_lf As Short

    ''' <summary>
    ''' Nothing until Data_lf is assigned. Because the field is Protected, a subclass can set it
    ''' back to Nothing directly, which the property setter cannot do, and after that reading
    ''' Data_lf throws InvalidOperationException.
    ''' </summary>
    Protected _Data_lf As Nullable(Of DateTime)

    Protected _Valor_lf As Double

    Protected _Usr_lf As String

    Protected _Conta_lf As String

    Protected _Acao_lf As String

    Protected _Obs_lf As String

    Protected _Doc_lf As String

    Protected _Tipo_lf As Byte

    Protected _Obra_lf As String

    ''' <summary>
    ''' Nullable, with the same read-before-set rule as _Data_lf. MesFisc_lf throws
    ''' InvalidOperationException while this holds Nothing.
    ''' </summary>
    Protected _MesFisc_lf As Nullable(Of DateTime)

    Protected _NumCheque_lf As String

    Protected _TipoProc_lf As String

    Protected _CategMovFin_Lf As String

    ''' <summary>
    ''' A Nullable(Of Double). After NumSeq_lf = 0 it holds 0 with HasValue True, which is distinct
    ''' from the Nothing left by the empty constructor.
    ''' </summary>
    Protected _NumSeq_lf As Nullable(Of Double)

    Protected _IDLanc_lf As String

    Protected _ContaCPartida_lf As String

    ''' <summary>
    ''' Plain Short, not Nullable: it reads 0 when never assigned and never throws.
    ''' </summary>
    Protected _Ano_lf As Short

    Protected _Historico_lf As String

    Protected _NumMsc_lf As Short

    ''' <summary>
    ''' Nothing until EmpresaInvestida_lf is set. It is not tied to Empresa_lf in any way, so the
    ''' two can hold any pair of values.
    ''' </summary>
    Protected _EmpresaInvestida_lf As Nullable(Of Short)

    ''' <summary>
    ''' A plain Date, unlike _Data_lf and _MesFisc_lf, so it reads back as Date.MinValue when unset
    ''' instead of throwing.
    ''' </summary>
    Protected _DataCad_lf As Date


    Public Sub New()

    End Sub


    ''' <summary>
    ''' Positional, with 23 parameters, several of them consecutive Strings from Usr_lf to Doc_lf.
    ''' Passing two of those Strings in swapped order still compiles and stores them in the wrong
    ''' properties. The Nullable-backed parameters are plain types, so every Nullable field ends up
    ''' holding a value. Each assignment runs through an Overridable setter.
    ''' </summary>
    Public Sub New(ByVal Num_lf As Long, ByVal Empresa_lf As Short, ByVal Data_lf As System.DateTime, ByVal Valor_lf As Double, ByVal Usr_lf As String, ByVal Conta_lf As String, ByVal Acao_lf As String, ByVal Obs_lf As String, ByVal Doc_lf As String, ByVal Tipo_lf As Byte, ByVal Obra_lf As String, ByVal MesFisc_lf As System.DateTime, ByVal NumCheque_lf As String, ByVal TipoProc_lf As String, ByVal CategMovFin_Lf As String, ByVal NumSeq_lf As Double, ByVal IDLanc_lf As String, ByVal ContaCPartida_lf As String, ByVal Ano_lf As Short, ByVal Historico_lf As String, ByVal NumMsc_lf As Short, ByVal EmpresaInvestida_lf As Short, ByVal DataCad_lf As System.DateTime)
        Me.Num_lf = Num_lf
        Me.Empresa_lf = Empresa_lf
        Me.Data_lf = Data_lf
        Me.Valor_lf = Valor_lf
        Me.Usr_lf = Usr_lf
        Me.Conta_lf = Conta_lf
        Me.Acao_lf = Acao_lf
        Me.Obs_lf = Obs_lf
        Me.Doc_lf = Doc_lf
        Me.Tipo_lf = Tipo_lf
        Me.Obra_lf = Obra_lf
        Me.MesFisc_lf = MesFisc_lf
        Me.NumCheque_lf = NumCheque_lf
        Me.TipoProc_lf = TipoProc_lf
        Me.CategMovFin_Lf = CategMovFin_Lf
        Me.NumSeq_lf = NumSeq_lf
        Me.IDLanc_lf = IDLanc_lf
        Me.ContaCPartida_lf = ContaCPartida_lf
        Me.Ano_lf = Ano_lf
        Me.Historico_lf = Historico_lf
        Me.NumMsc_lf = NumMsc_lf
        Me.EmpresaInvestida_lf = EmpresaInvestida_lf
        Me.DataCad_lf = DataCad_lf
    End Sub


    Public  Overridable Property Num_lf As Long
        Get
            Return _Num_lf
        End Get
        Set(ByVal Value As Long)
            _Num_lf = Value
        End Set
    End Property


    Public  Overridable Property Empresa_lf As Short
        Get
            Return _Empresa_lf
        End Get
        Set(ByVal Value As Short)
            _Empresa_lf = Value
        End Set
    End Property


    Public  Overridable Property Data_lf As Date
        Get
            ' Throws InvalidOperationException while _Data_lf is Nothing, that is, after the empty
            ' constructor and before Data_lf has been set.
            Return _Data_lf.Value
        End Get
        Set(ByVal Value As Date)
            _Data_lf = Value
        End Set
    End Property


    Public  Overridable Property Valor_lf As Double
        Get
            Return _Valor_lf
        End Get
        Set(ByVal Value As Double)
            _Valor_lf = Value
        End Set
    End Property


    Public  Overridable Property Usr_lf As String
        Get
            Return _Usr_lf
        End Get
        Set(ByVal Value As String)
            _Usr_lf = Value
        End Set
    End Property


    Public  Overridable Property Conta_lf As String
        Get
            Return _Conta_lf
        End Get
        Set(ByVal Value As String)
            _Conta_lf = Value
        End Set
    End Property


    Public  Overridable Property Acao_lf As String
        Get
            Return _Acao_lf
        End Get
        Set(ByVal Value As String)
            _Acao_lf = Value
        End Set
    End Property


    Public  Overridable Property Obs_lf As String
        Get
            Return _Obs_lf
        End Get
        Set(ByVal Value As String)
            _Obs_lf = Value
        End Set
    End Property


    Public  Overridable Property Doc_lf As String
        Get
            Return _Doc_lf
        End Get
        Set(ByVal Value As String)
            _Doc_lf = Value
        End Set
    End Property


    Public  Overridable Property Tipo_lf As Byte
        Get
            Return _Tipo_lf
        End Get
        Set(ByVal Value As Byte)
            _Tipo_lf = Value
        End Set
    End Property


    Public  Overridable Property Obra_lf As String
        Get
            Return _Obra_lf
        End Get
        Set(ByVal Value As String)
            _Obra_lf = Value
        End Set
    End Property


    Public  Overridable Property MesFisc_lf As Date
        Get
            ' .Value throws InvalidOperationException if _MesFisc_lf has never been set or a
            ' subclass has cleared it.
            Return _MesFisc_lf.Value
        End Get
        Set(ByVal Value As Date)
            _MesFisc_lf = Value
        End Set
    End Property


    Public  Overridable Property NumCheque_lf As String
        Get
            Return _NumCheque_lf
        End Get
        Set(ByVal Value As String)
            _NumCheque_lf = Value
        End Set
    End Property


    Public  Overridable Property TipoProc_lf As String
        Get
            Return _TipoProc_lf
        End Get
        Set(ByVal Value As String)
            _TipoProc_lf = Value
        End Set
    End Property


    Public  Overridable Property CategMovFin_Lf As String
        Get
            Return _CategMovFin_Lf
        End Get
        Set(ByVal Value As String)
            _CategMovFin_Lf = Value
        End Set
    End Property


    Public  Overridable Property NumSeq_lf As Double
        Get
            ' Throws InvalidOperationException if NumSeq_lf is read before any value is stored in
            ' _NumSeq_lf.
            Return _NumSeq_lf.Value
        End Get
        Set(ByVal Value As Double)
            _NumSeq_lf = Value
        End Set
    End Property


    Public  Overridable Property IDLanc_lf As String
        Get
            Return _IDLanc_lf
        End Get
        Set(ByVal Value As String)
            _IDLanc_lf = Value
        End Set
    End Property


    Public  Overridable Property ContaCPartida_lf As String
        Get
            Return _ContaCPartida_lf
        End Get
        Set(ByVal Value As String)
            _ContaCPartida_lf = Value
        End Set
    End Property


    Public  Overridable Property Ano_lf As Short
        Get
            Return _Ano_lf
        End Get
        Set(ByVal Value As Short)
            _Ano_lf = Value
        End Set
    End Property


    Public  Overridable Property Historico_lf As String
        Get
            Return _Historico_lf
        End Get
        Set(ByVal Value As String)
            _Historico_lf = Value
        End Set
    End Property


    Public  Overridable Property NumMsc_lf As Short
        Get
            Return _NumMsc_lf
        End Get
        Set(ByVal Value As Short)
            _NumMsc_lf = Value
        End Set
    End Property


    Public  Overridable Property EmpresaInvestida_lf As Short
        Get
            ' Throws InvalidOperationException while _EmpresaInvestida_lf holds Nothing.
            Return _EmpresaInvestida_lf.Value
        End Get
        Set(ByVal Value As Short)
            _EmpresaInvestida_lf = Value
        End Set
    End Property


    Public  Overridable Property DataCad_lf As Date
        Get
            Return _DataCad_lf
        End Get
        Set(ByVal Value As Date)
            _DataCad_lf = Value
        End Set
    End Property


    Private _ColumnNames As _LancFiscal.LancFiscalColumnNames
    ''' <summary>
    ''' Creates the object once, on the first call, and keeps returning that same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _LancFiscal.LancFiscalColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _LancFiscal.LancFiscalColumnNames
        End If
        Return _ColumnNames
    End Function
End Class
