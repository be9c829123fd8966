' Carries eight values, including CodObr_rat and EmpObr_rat, in typed overridable properties over
' Talledex.UAU.DAL.Info, published to COM through an AutoDual interface. Each property is a plain
' pass-through to its private field, with no checks. The full constructor sets all eight through
' those setters. ColumnNames creates one RiscoAmbienteTrabalho.RiscoAmbienteTrabalhoColumnNames on
' first call and returns it on every later call for this instance.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RiscoAmbienteTrabalhoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodAmbTr_rat As String
    Private _CodTes_rat As String
    ''' <summary>
    ''' Short, so values run from -32768 to 32767 and callers holding an Integer must convert under
    ''' Option Strict On.
    ''' </summary>
    Private _TipoTabTes_rat As Short
    ''' <summary>
    ''' Byte, limited to 0 to 255 and stored without interpretation.
    ''' </summary>
    Private _UtilizEPC_rat As Byte
    Private _UsrAlt_rat As String
    ''' <summary>
    ''' Unlike the strings, which start as Nothing, this date starts at Date.MinValue after New(),
    ''' so an unset date and an explicit MinValue look the same.
    ''' </summary>
    Private _DataAlt_rat As Date
    Private _CodObr_rat As String
    Private _EmpObr_rat As Short

    Sub New()
    End Sub

    ''' <summary>
    ''' Puts UsrAlt_rat before DataAlt_rat, the reverse of RiscoAmbTrabInfo, and adds two trailing
    ''' arguments. Under Option Strict a swapped String and Date pair is a compile error rather than
    ''' a silent conversion.
    ''' </summary>
    Sub New(ByVal CodAmbTr_rat As String, ByVal CodTes_rat As String, ByVal TipoTabTes_rat As Short, ByVal UtilizEPC_rat As Byte, ByVal UsrAlt_rat As String, ByVal DataAlt_rat As Date, ByVal CodObr_rat As String, ByVal EmpObr_rat As Short)
        Me.CodAmbTr_rat = CodAmbTr_rat
        Me.CodTes_rat = CodTes_rat
        Me.TipoTabTes_rat = TipoTabTes_rat
        Me.UtilizEPC_rat = UtilizEPC_rat
        Me.UsrAlt_rat = UsrAlt_rat
        Me.DataAlt_rat = DataAlt_rat
        Me.CodObr_rat = CodObr_rat
        Me.EmpObr_rat = EmpObr_rat
    End Sub
    Public Overridable Property CodAmbTr_rat() As String
        Get
            Return Me._CodAmbTr_rat
        End Get
        Set(ByVal Value As String)
            Me._CodAmbTr_rat = Value
        End Set
    End Property
    Public Overridable Property CodTes_rat() As String
        Get
            Return Me._CodTes_rat
        End Get
        Set(ByVal Value As String)
            Me._CodTes_rat = Value
        End Set
    End Property
    Public Overridable Property TipoTabTes_rat() As Short
        Get
            Return Me._TipoTabTes_rat
        End Get
        Set(ByVal Value As Short)
            Me._TipoTabTes_rat = Value
        End Set
    End Property
    Public Overridable Property UtilizEPC_rat() As Byte
        Get
            Return Me._UtilizEPC_rat
        End Get
        Set(ByVal Value As Byte)
            Me._UtilizEPC_rat = Value
        End Set
    End Property
    Public Overridable Property UsrAlt_rat() As String
        Get
            Return Me._UsrAlt_rat
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_rat = Value
        End Set
    End Property
    Public Overridable Property DataAlt_rat() As Date
        Get
            Return Me._DataAlt_rat
        End Get
        Set(ByVal Value As Date)
            Me._DataAlt_rat = Value
        End Set
    End Property
    Public Overridable Property CodObr_rat() As String
        Get
            Return Me._CodObr_rat
        End Get
        Set(ByVal Value As String)
            Me._CodObr_rat = Value
        End Set
    End Property
    ''' <summary>
    ''' EmpObr_rat is a Short like TipoTabTes_rat, with the same -32768 to 32767 range.
    ''' </summary>
    Public Overridable Property EmpObr_rat() As Short
        Get
            Return Me._EmpObr_rat
        End Get
        Set(ByVal Value As Short)
            Me._EmpObr_rat = Value
        End Set
    End Property

    ''' <summary>
    ''' Per-instance cache for ColumnNames; Nothing until the first call.
    ''' </summary>
    Dim bmg As RiscoAmbienteTrabalho.RiscoAmbienteTrabalhoColumnNames
    Public Function ColumnNames() As RiscoAmbienteTrabalho.RiscoAmbienteTrabalhoColumnNames
        ' Built once on demand, then the same object is handed to every later caller of this
        ' instance.
        If bmg Is Nothing Then
            bmg = New RiscoAmbienteTrabalho.RiscoAmbienteTrabalhoColumnNames
        End If

        Return bmg
    End Function

End Class
