' Holds five values (two Integers, a Byte, a Double and a Boolean) behind overridable properties,
' with a lazily cached column-names object. Every field is a value type, so an instance made with
' the parameterless constructor reads as zeros and False rather than Nothing.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PropostaClientesInfo
    Inherits Info

    Private _NumProp_pcli As Integer

    Private _NumPptCliente_pcli As Integer

    ''' <summary>
    ''' Byte holds only 0 to 255. A caller converting a larger Integer, such as 300, gets an
    ''' OverflowException at the conversion, before this setter ever runs.
    ''' </summary>
    Private _Tipo_Pcli As Byte

    ''' <summary>
    ''' Stored as a binary Double, so fractional values are approximate: 0.1 + 0.2 reads back as
    ''' 0.30000000000000004, and exact equality tests on such sums fail.
    ''' </summary>
    Private _PorcTitular_Pcli As Double

    Private _EmiteBoleto_pcli As Boolean

    ''' <summary>
    ''' Each argument passes through its overridable setter, so a subclass override of a setter
    ''' takes effect during construction.
    ''' </summary>
    Public Sub New(ByVal NumProp_pcli As Integer, ByVal NumPptCliente_pcli As Integer, ByVal Tipo_Pcli As Byte, ByVal PorcTitular_Pcli As Double, ByVal EmiteBoleto_pcli As Boolean)
        Me.NumProp_pcli = NumProp_pcli

        Me.NumPptCliente_pcli = NumPptCliente_pcli

        Me.Tipo_Pcli = Tipo_Pcli

        Me.PorcTitular_Pcli = PorcTitular_Pcli

        Me.EmiteBoleto_pcli = EmiteBoleto_pcli
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property NumProp_pcli() As Integer
        Get
            Return Me._NumProp_pcli
        End Get
        Set(ByVal value As Integer)
            Me._NumProp_pcli = value
        End Set
    End Property

    Public Overridable Property NumPptCliente_pcli() As Integer
        Get
            Return Me._NumPptCliente_pcli
        End Get
        Set(ByVal value As Integer)
            Me._NumPptCliente_pcli = value
        End Set
    End Property

    Public Overridable Property Tipo_Pcli() As Byte
        Get
            Return Me._Tipo_Pcli
        End Get
        Set(ByVal value As Byte)
            Me._Tipo_Pcli = value
        End Set
    End Property

    Public Overridable Property PorcTitular_Pcli() As Double
        Get
            Return Me._PorcTitular_Pcli
        End Get
        Set(ByVal value As Double)
            Me._PorcTitular_Pcli = value
        End Set
    End Property

    Public Overridable Property EmiteBoleto_pcli() As Boolean
        Get
            Return Me._EmiteBoleto_pcli
        End Get
        Set(ByVal value As Boolean)
            Me._EmiteBoleto_pcli = value
        End Set
    End Property

    Private colunas As _PropostaClientes.PropostaClientesColumnNames
    ''' <summary>
    ''' First call creates the object and stores it in colunas; later calls reuse that cached
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _PropostaClientes.PropostaClientesColumnNames
        If colunas Is Nothing Then
            colunas = New _PropostaClientes.PropostaClientesColumnNames()
        End If
        Return colunas
    End Function
End Class
