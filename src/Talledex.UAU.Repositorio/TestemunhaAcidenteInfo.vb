' Carries ten values in overridable properties over Talledex.UAU.DAL.Info, published to COM
' through an AutoDual interface. Every property reads or writes its private field directly, with
' no validation. The full constructor fills all ten through those setters; New() leaves integers
' at zero, strings at Nothing and the date at Date.MinValue. ColumnNames hands out one
' TestemunhaAcidente.TestemunhaAcidenteColumnNames, created on first call and reused afterwards
' for this instance.
Option Strict On
Option Explicit On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TestemunhaAcidenteInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' These three Integer fields start at 0 after New(), so zero cannot be told apart from a value
    ''' that was never set.
    ''' </summary>
    Private _NumCapRH_tAcid As Integer
    Private _NumCAT_tAcid As Integer
    Private _Numero_tAcid As Integer
    Private _Nome_tAcid As String
    ''' <summary>
    ''' NumBrr_tAcid and NumLogr_tAcid are Integers, while NumEnd_tAcid below is a String and so
    ''' accepts any text.
    ''' </summary>
    Private _NumBrr_tAcid As Integer
    Private _NumLogr_tAcid As Integer
    ''' <summary>
    ''' Kept as a String, so it is stored exactly as given, with no numeric conversion.
    ''' </summary>
    Private _Telefone_tAcid As String
    ''' <summary>
    ''' Defaults to Date.MinValue when only New() is used.
    ''' </summary>
    Private _DataAlt_tAcid As Date
    Private _UsrAlt_tAcid As String
    ''' <summary>
    ''' A String, unlike the Integer NumBrr_tAcid and NumLogr_tAcid, so text passes through
    ''' unchanged.
    ''' </summary>
    Private _NumEnd_tAcid As String

    Sub New()
    End Sub

    ''' <summary>
    ''' Ten positional arguments assigned through the Overridable setters in field order, so
    ''' subclass overrides run during construction. Under Option Strict, the several adjacent
    ''' Integers can still be swapped without any compile error.
    ''' </summary>
    Sub New(ByVal NumCapRH_tAcid As Integer, ByVal NumCAT_tAcid As Integer, ByVal Numero_tAcid As Integer, ByVal Nome_tAcid As String, ByVal NumBrr_tAcid As Integer, ByVal NumLogr_tAcid As Integer, ByVal Telefone_tAcid As String, ByVal DataAlt_tAcid As Date, ByVal UsrAlt_tAcid As String, ByVal NumEnd_tAcid As String)
        Me.NumCapRH_tAcid = NumCapRH_tAcid
        Me.NumCAT_tAcid = NumCAT_tAcid
        Me.Numero_tAcid = Numero_tAcid
        Me.Nome_tAcid = Nome_tAcid
        Me.NumBrr_tAcid = NumBrr_tAcid
        Me.NumLogr_tAcid = NumLogr_tAcid
        Me.Telefone_tAcid = Telefone_tAcid
        Me.DataAlt_tAcid = DataAlt_tAcid
        Me.UsrAlt_tAcid = UsrAlt_tAcid
        Me.NumEnd_tAcid = NumEnd_tAcid
    End Sub
    Public Overridable Property NumCapRH_tAcid() As Integer
        Get
            Return Me._NumCapRH_tAcid
        End Get
        Set(ByVal Value As Integer)
            Me._NumCapRH_tAcid = Value
        End Set
    End Property

    Public Overridable Property NumCAT_tAcid() As Integer
        Get
            Return Me._NumCAT_tAcid
        End Get
        Set(ByVal Value As Integer)
            Me._NumCAT_tAcid = Value
        End Set
    End Property

    Public Overridable Property Numero_tAcid() As Integer
        Get
            Return Me._Numero_tAcid
        End Get
        Set(ByVal Value As Integer)
            Me._Numero_tAcid = Value
        End Set
    End Property

    Public Overridable Property Nome_tAcid() As String
        Get
            Return Me._Nome_tAcid
        End Get
        Set(ByVal Value As String)
            Me._Nome_tAcid = Value
        End Set
    End Property

    Public Overridable Property NumBrr_tAcid() As Integer
        Get
            Return Me._NumBrr_tAcid
        End Get
        Set(ByVal Value As Integer)
            Me._NumBrr_tAcid = Value
        End Set
    End Property

    Public Overridable Property NumLogr_tAcid() As Integer
        Get
            Return Me._NumLogr_tAcid
        End Get
        Set(ByVal Value As Integer)
            Me._NumLogr_tAcid = Value
        End Set
    End Property

    Public Overridable Property Telefone_tAcid() As String
        Get
            Return Me._Telefone_tAcid
        End Get
        Set(ByVal Value As String)
            Me._Telefone_tAcid = Value
        End Set
    End Property

    Public Overridable Property DataAlt_tAcid() As Date
        Get
            Return Me._DataAlt_tAcid
        End Get
        Set(ByVal Value As Date)
            Me._DataAlt_tAcid = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_tAcid() As String
        Get
            Return Me._UsrAlt_tAcid
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_tAcid = Value
        End Set
    End Property

    Public Overridable Property NumEnd_tAcid() As String
        Get
            Return Me._NumEnd_tAcid
        End Get
        Set(ByVal Value As String)
            Me._NumEnd_tAcid = Value
        End Set
    End Property


    ''' <summary>
    ''' Per-instance cache for ColumnNames; Nothing until the first call.
    ''' </summary>
    Dim bof As TestemunhaAcidente.TestemunhaAcidenteColumnNames
    Public Function ColumnNames() As TestemunhaAcidente.TestemunhaAcidenteColumnNames
        ' Lazy creation: the first call builds the object and later calls share it.
        If bof Is Nothing Then
            bof = New TestemunhaAcidente.TestemunhaAcidenteColumnNames
        End If

        Return bof
    End Function

End Class
