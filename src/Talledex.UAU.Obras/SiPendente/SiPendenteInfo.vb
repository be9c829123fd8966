' Pairs a Repositorio.SiPendInfo record, filled field by field by the full constructor, with a
' Byte, a Boolean and a String held only on this wrapper. Callers read or replace the record
' through sipendente and the other three values through their own properties.
Imports System.Runtime.InteropServices

Namespace SiPendente
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class SiPendenteInfo
    ''' <summary>
    ''' Instantiated at field initialisation, so even an object built with the parameterless
    ''' constructor starts with a non-null record.
    ''' </summary>
    Private _sipendente As New Repositorio.SiPendInfo
    Private _g1g2_si As Byte
    Private _medicao_si As Boolean
    Private _insumoProc_si As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Note the mapping: servico is stored in Comp_si and valor in Qdade_si, while insumoProc_si is
    ''' left unset and so stays Nothing.
    ''' </summary>
    Public Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer, _
                   ByVal servico As String, ByVal insumo As String, ByVal mes As Date, ByVal valor As Double, ByVal medicao As Boolean, ByVal G1G2 As Byte)

        ' An empresa outside the Short range, such as 40000, makes CShort throw OverflowException
        ' and construction fails.
        Me._sipendente.Empresa_si = CShort(empresa)
        Me._sipendente.Obra_si = obra
        Me._sipendente.Contrato_si = contrato
        Me._sipendente.Prod_si = produto
        Me._sipendente.Item_si = item
        Me._sipendente.Comp_si = servico
        Me._sipendente.Ins_si = insumo
        Me._sipendente.PlMes_si = mes
        Me._sipendente.Qdade_si = valor
        Me._medicao_si = medicao
        Me._g1g2_si = G1G2

    End Sub

    ''' <summary>
    ''' Assigning a record here discards the one filled by the constructor, and the three
    ''' wrapper-level values are left unchanged.
    ''' </summary>
    Public Property sipendente() As Repositorio.SiPendInfo
        Get
            Return Me._sipendente
        End Get
        Set(ByVal Value As Repositorio.SiPendInfo)
            Me._sipendente = Value
        End Set
    End Property

    Public Property g1g2_si() As Byte
        Get
            Return Me._g1g2_si
        End Get
        Set(ByVal Value As Byte)
            Me._g1g2_si = Value
        End Set
    End Property
    Public Property medicao_si() As Boolean
        Get
            Return Me._medicao_si
        End Get
        Set(ByVal Value As Boolean)
            Me._medicao_si = Value
        End Set
    End Property

    Public Property insumoProc_si() As String
        Get
            Return Me._insumoProc_si
        End Get
        Set(ByVal Value As String)
            Me._insumoProc_si = Value
        End Set
    End Property


End Class
End Namespace
