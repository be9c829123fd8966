' Holds one row of five typed values, two Int16 and two Int32 numbers and a Double amount, as a
' data object derived from UAU.DAL.Info. Every field is non-nullable, so a default-constructed
' instance reads zeros without throwing. Values come in through the five-argument constructor or
' the overridable properties. ColumnNames lazily returns a cached column-name object.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes these public members to COM through a generated dual interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmprestimoMovFuncInfo

    Inherits UAU.DAL.Info
    ''' <summary>
    ''' Int16, like _CodProvDesc_EmpFunc, so it only holds -32768 to 32767. Converting 40000 into it
    ''' fails with OverflowException under VB's default checking.
    ''' </summary>
    Protected _NumEmprestimo_EmpFunc As Int16
    Protected _NumCapRH_EmpFunc As Int32
    Protected _CodProvDesc_EmpFunc As Int16
    Protected _NumMovF_EmpFunc As Int32
    ''' <summary>
    ''' Stored unrounded: 100 / 3 is kept as 33.333…, and nothing here rounds it to a fixed number
    ''' of decimals.
    ''' </summary>
    Protected _ValorParc_EmpFunc As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal NumEmprestimo_EmpFunc As Int16, ByVal NumCapRH_EmpFunc As Int32, ByVal CodProvDesc_EmpFunc As Int16, ByVal NumMovF_EmpFunc As Int32, ByVal ValorParc_EmpFunc As Double)
        Me.NumEmprestimo_EmpFunc = NumEmprestimo_EmpFunc
        Me.NumCapRH_EmpFunc = NumCapRH_EmpFunc
        Me.CodProvDesc_EmpFunc = CodProvDesc_EmpFunc
        Me.NumMovF_EmpFunc = NumMovF_EmpFunc
        Me.ValorParc_EmpFunc = ValorParc_EmpFunc
    End Sub

    Public Overridable Property NumEmprestimo_EmpFunc() As Int16
        Get
            Return _NumEmprestimo_EmpFunc
        End Get
        Set(ByVal Value As Int16)
            _NumEmprestimo_EmpFunc = Value
        End Set
    End Property

    Public Overridable Property NumCapRH_EmpFunc() As Int32
        Get
            Return _NumCapRH_EmpFunc
        End Get
        Set(ByVal Value As Int32)
            _NumCapRH_EmpFunc = Value
        End Set
    End Property

    Public Overridable Property CodProvDesc_EmpFunc() As Int16
        Get
            Return _CodProvDesc_EmpFunc
        End Get
        Set(ByVal Value As Int16)
            _CodProvDesc_EmpFunc = Value
        End Set
    End Property

    Public Overridable Property NumMovF_EmpFunc() As Int32
        Get
            Return _NumMovF_EmpFunc
        End Get
        Set(ByVal Value As Int32)
            _NumMovF_EmpFunc = Value
        End Set
    End Property

    Public Overridable Property ValorParc_EmpFunc() As Double
        Get
            Return _ValorParc_EmpFunc
        End Get
        Set(ByVal Value As Double)
            _ValorParc_EmpFunc = Value
        End Set
    End Property


    Private _ColumnNames As _EmprestimoMovFunc.EmprestimoMovFuncColumnNames
    Public Function ColumnNames() As _EmprestimoMovFunc.EmprestimoMovFuncColumnNames

        ' Built on first use and reused for this instance afterwards.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _EmprestimoMovFunc.EmprestimoMovFuncColumnNames
        End If

        Return _ColumnNames
    End Function
End Class
