' Carries six values in typed, overridable properties on top of Talledex.UAU.DAL.Info, published
' to COM through an AutoDual interface. Each property passes straight through to its private
' field. The full constructor fills all six through those setters. ColumnNames builds one
' RiscoAmbTrab.RiscoAmbTrabColumnNames on first call and reuses it for every later call on this
' instance.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RiscoAmbTrabInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodAmbTr_riscAmbTr As String
    Private _CodTes_riscAmbTr As String
    ''' <summary>
    ''' Short range is -32768 to 32767, so an Integer of 32768 or more fails in the caller's CShort.
    ''' No field here is nullable, so every getter returns a value even right after New().
    ''' </summary>
    Private _TipoTabTes_riscAmbTr As Short
    ''' <summary>
    ''' Byte range is 0 to 255; any byte is stored as given, with no check on which values are
    ''' allowed.
    ''' </summary>
    Private _UtilizEPC_riscAmbTr As Byte
    Private _DataAlt_riscAmbTr As Date
    Private _UsrAlt_riscAmbTr As String

    Sub New()
    End Sub

    ''' <summary>
    ''' Goes through the Overridable setters, so subclass overrides run during construction;
    ''' arguments follow the field order above.
    ''' </summary>
    Sub New(ByVal CodAmbTr_riscAmbTr As String, ByVal CodTes_riscAmbTr As String, ByVal TipoTabTes_riscAmbTr As Short, ByVal UtilizEPC_riscAmbTr As Byte, ByVal DataAlt_riscAmbTr As Date, ByVal UsrAlt_riscAmbTr As String)
        Me.CodAmbTr_riscAmbTr = CodAmbTr_riscAmbTr
        Me.CodTes_riscAmbTr = CodTes_riscAmbTr
        Me.TipoTabTes_riscAmbTr = TipoTabTes_riscAmbTr
        Me.UtilizEPC_riscAmbTr = UtilizEPC_riscAmbTr
        Me.DataAlt_riscAmbTr = DataAlt_riscAmbTr
        Me.UsrAlt_riscAmbTr = UsrAlt_riscAmbTr

    End Sub

    Public Overridable Property CodAmbTr_riscAmbTr() As String
        Get
            Return Me._CodAmbTr_riscAmbTr
        End Get
        Set(ByVal Value As String)
            Me._CodAmbTr_riscAmbTr = Value
        End Set
    End Property
    Public Overridable Property CodTes_riscAmbTr() As String
        Get
            Return Me._CodTes_riscAmbTr
        End Get
        Set(ByVal Value As String)
            Me._CodTes_riscAmbTr = Value
        End Set
    End Property
    Public Overridable Property TipoTabTes_riscAmbTr() As Short
        Get
            Return Me._TipoTabTes_riscAmbTr
        End Get
        Set(ByVal Value As Short)
            Me._TipoTabTes_riscAmbTr = Value
        End Set
    End Property
    Public Overridable Property UtilizEPC_riscAmbTr() As Byte
        Get
            Return Me._UtilizEPC_riscAmbTr
        End Get
        Set(ByVal Value As Byte)
            Me._UtilizEPC_riscAmbTr = Value
        End Set
    End Property
    Public Overridable Property DataAlt_riscAmbTr() As Date
        Get
            Return Me._DataAlt_riscAmbTr
        End Get
        Set(ByVal Value As Date)
            Me._DataAlt_riscAmbTr = Value
        End Set
    End Property
    Public Overridable Property UsrAlt_riscAmbTr() As String
        Get
            Return Me._UsrAlt_riscAmbTr
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_riscAmbTr = Value
        End Set
    End Property


    ''' <summary>
    ''' Per-instance cache for ColumnNames; Nothing until the first call.
    ''' </summary>
    Dim bmi As RiscoAmbTrab.RiscoAmbTrabColumnNames
    Public Function ColumnNames() As RiscoAmbTrab.RiscoAmbTrabColumnNames
        ' Lazy creation: the first call builds the object and every later call returns that same
        ' instance.
        If bmi Is Nothing Then
            bmi = New RiscoAmbTrab.RiscoAmbTrabColumnNames
        End If

        Return bmi
    End Function

End Class
