' Holds a Short, two Int32 and a Double value behind overridable properties over private fields.
' It has an empty constructor, a constructor that sets all four, and a per-instance column-names
' object of the nested type under _ExcedenteMed, created on first use.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExcedenteMedInfo
    Inherits Info

    ''' <summary>
    ''' Short caps the value at 32767. A larger Integer passed under Option Strict Off throws
    ''' OverflowException on conversion.
    ''' </summary>
    Private _Empresa_exmed As Short
    Public Overridable Property Empresa_exmed() As Short
        Get
            Return _Empresa_exmed
        End Get
        Set(ByVal Value As Short)
            _Empresa_exmed = Value
        End Set
    End Property

    Private _Contrato_exmed As Int32
    Public Overridable Property Contrato_exmed() As Int32
        Get
            Return _Contrato_exmed
        End Get
        Set(ByVal Value As Int32)
            _Contrato_exmed = Value
        End Set
    End Property

    Private _CodMed_exmed As Int32
    Public Overridable Property CodMed_exmed() As Int32
        Get
            Return _CodMed_exmed
        End Get
        Set(ByVal Value As Int32)
            _CodMed_exmed = Value
        End Set
    End Property

    ''' <summary>
    ''' Double stores binary fractions, so a decimal amount such as 0.1 is kept approximately.
    ''' Equality comparisons with a computed total can therefore fail by a tiny margin.
    ''' </summary>
    Private _Valor_exmed As Double
    Public Overridable Property Valor_exmed() As Double
        Get
            Return _Valor_exmed
        End Get
        Set(ByVal Value As Double)
            _Valor_exmed = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal Empresa_exmed As Short, _
        ByVal Contrato_exmed As Integer, _
        ByVal CodMed_exmed As Integer, _
        ByVal Valor_exmed As Double)
        MyBase.New()

        Me.Empresa_exmed = Empresa_exmed
        Me.Contrato_exmed = Contrato_exmed
        Me.CodMed_exmed = CodMed_exmed
        Me.Valor_exmed = Valor_exmed
    End Sub

    Private columnNames_M As _ExcedenteMed.ExcedenteMedColumnNames

    Public Function ColumnNames() As _ExcedenteMed.ExcedenteMedColumnNames
        ' Creates the cached object once; later calls skip the allocation.
        If columnNames_M Is Nothing Then
            columnNames_M = New _ExcedenteMed.ExcedenteMedColumnNames
        End If

        Return columnNames_M
    End Function
End Class
