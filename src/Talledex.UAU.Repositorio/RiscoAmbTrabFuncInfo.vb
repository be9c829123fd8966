' Carries thirteen values in typed, overridable properties on top of Talledex.UAU.DAL.Info and
' publishes them to COM through an AutoDual class interface. Each property simply reads or writes
' its private backing field, with no validation or conversion. The full constructor fills all
' thirteen in one call by going through those setters, while the parameterless one leaves numbers
' at zero, strings at Nothing, dates at Date.MinValue and the one nullable date with no value.
' ColumnNames creates a RiscoAmbTrabFunc.RiscoAmbTrabFuncColumnNames on its first call and then
' returns that same object for every later call on this instance.
Option Explicit On 
Option Strict On
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM clients bind early to a generated class interface built from the public
''' members, so adding, removing or renaming a public property or ColumnNames changes that interface
''' for them.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RiscoAmbTrabFuncInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_RiscAmb As Integer
    Private _NumCapRH_RiscAmb As Integer
    ''' <summary>
    ''' Short fields hold -32768 to 32767; with Option Strict On, a caller holding an Integer must
    ''' convert it, and CShort(40000) throws OverflowException before the setter is ever reached.
    ''' </summary>
    Private _NumExpRFun_RiscAmb As Short
    Private _NumAmbTrF_RiscAmb As Short
    Private _CodTes_RiscAmb As String
    Private _TipoTabela_RiscAmb As Short
    Private _IntConc_RiscAmb As String
    Private _TecMedicao_RiscAmb As String
    ''' <summary>
    ''' Byte fields hold 0 to 255 only; the class stores whatever byte it receives and gives no
    ''' meaning to particular values.
    ''' </summary>
    Private _UtilizEPC_RiscAmb As Byte
    Private _UtilizEPI_RiscAmb As Byte
    Private _DataAlt_RiscAmb As Date
    Private _UsrAlt_RiscAmb As String
    ''' <summary>
    ''' The only nullable field in this class: it has no value until the full constructor or the
    ''' DataAltExp_RiscAmb setter assigns one, whereas DataAlt_RiscAmb simply defaults to
    ''' Date.MinValue.
    ''' </summary>
    Private _DataAltExp_RiscAmb As Date?

    Sub New()
    End Sub
    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so a subclass that
    ''' overrides a setter has its override run during construction; the parameter order matches the
    ''' field order above.
    ''' </summary>
    Sub New(ByVal Num_RiscAmb As Integer, ByVal NumCapRH_RiscAmb As Integer, ByVal NumExpRFun_RiscAmb As Short, ByVal NumAmbTrF_RiscAmb As Short, ByVal CodTes_RiscAmb As String, ByVal TipoTabela_RiscAmb As Short, ByVal IntConc_RiscAmb As String, ByVal TecMedicao_RiscAmb As String, ByVal UtilizEPC_RiscAmb As Byte, ByVal UtilizEPI_RiscAmb As Byte, ByVal DataAlt_RiscAmb As Date, ByVal UsrAlt_RiscAmb As String, ByVal DataAltExp_RiscAmb As Date)
        Me.Num_RiscAmb = Num_RiscAmb
        Me.NumCapRH_RiscAmb = NumCapRH_RiscAmb
        Me.NumExpRFun_RiscAmb = NumExpRFun_RiscAmb
        Me.NumAmbTrF_RiscAmb = NumAmbTrF_RiscAmb
        Me.CodTes_RiscAmb = CodTes_RiscAmb
        Me.TipoTabela_RiscAmb = TipoTabela_RiscAmb
        Me.IntConc_RiscAmb = IntConc_RiscAmb
        Me.TecMedicao_RiscAmb = TecMedicao_RiscAmb
        Me.UtilizEPC_RiscAmb = UtilizEPC_RiscAmb
        Me.UtilizEPI_RiscAmb = UtilizEPI_RiscAmb
        Me.DataAlt_RiscAmb = DataAlt_RiscAmb
        Me.UsrAlt_RiscAmb = UsrAlt_RiscAmb
        ' The non-nullable Date parameter is widened to Date? here, so after this constructor the
        ' backing field always has a value.
        Me.DataAltExp_RiscAmb = DataAltExp_RiscAmb

    End Sub

    Public Overridable Property Num_RiscAmb() As Integer
        Get
            Return Me._Num_RiscAmb
        End Get
        Set(ByVal Value As Integer)
            Me._Num_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property NumCapRH_RiscAmb() As Integer
        Get
            Return Me._NumCapRH_RiscAmb
        End Get
        Set(ByVal Value As Integer)
            Me._NumCapRH_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property NumExpRFun_RiscAmb() As Short
        Get
            Return Me._NumExpRFun_RiscAmb
        End Get
        Set(ByVal Value As Short)
            Me._NumExpRFun_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property NumAmbTrF_RiscAmb() As Short
        Get
            Return Me._NumAmbTrF_RiscAmb
        End Get
        Set(ByVal Value As Short)
            Me._NumAmbTrF_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property CodTes_RiscAmb() As String
        Get
            Return Me._CodTes_RiscAmb
        End Get
        Set(ByVal Value As String)
            Me._CodTes_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property TipoTabela_RiscAmb() As Short
        Get
            Return Me._TipoTabela_RiscAmb
        End Get
        Set(ByVal Value As Short)
            Me._TipoTabela_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property IntConc_RiscAmb() As String
        Get
            Return Me._IntConc_RiscAmb
        End Get
        Set(ByVal Value As String)
            Me._IntConc_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property TecMedicao_RiscAmb() As String
        Get
            Return Me._TecMedicao_RiscAmb
        End Get
        Set(ByVal Value As String)
            Me._TecMedicao_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property UtilizEPC_RiscAmb() As Byte
        Get
            Return Me._UtilizEPC_RiscAmb
        End Get
        Set(ByVal Value As Byte)
            Me._UtilizEPC_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property UtilizEPI_RiscAmb() As Byte
        Get
            Return Me._UtilizEPI_RiscAmb
        End Get
        Set(ByVal Value As Byte)
            Me._UtilizEPI_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property DataAlt_RiscAmb() As Date
        Get
            Return Me._DataAlt_RiscAmb
        End Get
        Set(ByVal Value As Date)
            Me._DataAlt_RiscAmb = Value
        End Set
    End Property
    Public Overridable Property UsrAlt_RiscAmb() As String
        Get
            Return Me._UsrAlt_RiscAmb
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_RiscAmb = Value
        End Set
    End Property
    ''' <summary>
    ''' Surfaced as plain Date although the backing field is nullable, so callers never see the
    ''' no-value state; they only get an exception when they read it.
    ''' </summary>
    Public Overridable Property DataAltExp_RiscAmb() As Date
        Get
            ' Reading .Value on an empty Nullable throws InvalidOperationException, so after New()
            ' this getter must not be read until the setter has assigned a date.
            Return Me._DataAltExp_RiscAmb.Value
        End Get
        Set(ByVal Value As Date)
            Me._DataAltExp_RiscAmb = Value
        End Set
    End Property


    ''' <summary>
    ''' Per-instance cache for ColumnNames; it stays Nothing until the first call.
    ''' </summary>
    Dim bmh As RiscoAmbTrabFunc.RiscoAmbTrabFuncColumnNames
    Public Function ColumnNames() As RiscoAmbTrabFunc.RiscoAmbTrabFuncColumnNames
        ' Built only on first use; every later call returns the same object, so all callers of
        ' this instance share it.
        If bmh Is Nothing Then
            bmh = New RiscoAmbTrabFunc.RiscoAmbTrabFuncColumnNames
        End If

        Return bmh
    End Function

End Class
