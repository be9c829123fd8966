' Holds ten values behind overridable properties backed by Protected fields, plus an in-memory
' DataVctoPcp and a lazily cached column-names object. Two Integer fields are Nullable(Of Integer)
' but exposed as plain Integer. The constructor with arguments always fills them, while the
' parameterless one leaves them empty, and their getters throw until a value is assigned.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PropostaComissaoParcelamentoInfo
    Inherits Info

    Protected _NumProp_pcp As Integer

    Protected _NumPcs_pcp As Integer

    Protected _NumParcel_pcp As Integer

    ''' <summary>
    ''' Both percentages are stored exactly as given. Nothing here checks that they lie between 0
    ''' and 100, or that they relate to each other.
    ''' </summary>
    Protected _PorcentRec_pcp As Double

    Protected _PorcentParcCom_pcp As Double

    Protected _FormaLiberacao_pcp As Byte

    ''' <summary>
    ''' Nullable. It stays empty until NumParcelaProposta_pcp is set, and the property setter cannot
    ''' empty it again because it takes a plain Integer.
    ''' </summary>
    Protected _NumParcelaProposta_pcp As Nullable(Of Integer)

    Protected _TipoPar_pcp As String

    Protected _CodigoStatusEscritura_pcp As Nullable(Of Integer)

    Protected _ParcelamentoAut_pcp As Byte

    ''' <summary>
    ''' NumParcelaProposta_pcp and CodigoStatusEscritura_pcp arrive as plain Integer, so a caller
    ''' cannot pass "no value" here. Passing 0 stores a real 0, which then reads back as 0 rather
    ''' than throwing.
    ''' </summary>
    Public Sub New(ByVal NumProp_pcp As Integer, ByVal NumPcs_pcp As Integer, ByVal NumParcel_pcp As Integer, ByVal PorcentRec_pcp As Double, ByVal PorcentParcCom_pcp As Double, ByVal FormaLiberacao_pcp As Byte, ByVal NumParcelaProposta_pcp As Integer, ByVal TipoPar_pcp As String, ByVal CodigoStatusEscritura_pcp As Integer, ByVal ParcelamentoAut_pcp As Byte)
        Me.NumProp_pcp = NumProp_pcp

        Me.NumPcs_pcp = NumPcs_pcp

        Me.NumParcel_pcp = NumParcel_pcp

        Me.PorcentRec_pcp = PorcentRec_pcp

        Me.PorcentParcCom_pcp = PorcentParcCom_pcp

        Me.FormaLiberacao_pcp = FormaLiberacao_pcp

        Me.NumParcelaProposta_pcp = NumParcelaProposta_pcp

        Me.TipoPar_pcp = TipoPar_pcp

        Me.CodigoStatusEscritura_pcp = CodigoStatusEscritura_pcp

        Me.ParcelamentoAut_pcp = ParcelamentoAut_pcp
    End Sub

    ''' <summary>
    ''' Leaves the two Nullable fields empty, so reading NumParcelaProposta_pcp or
    ''' CodigoStatusEscritura_pcp before setting them throws InvalidOperationException.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property NumProp_pcp() As Integer
        Get
            Return Me._NumProp_pcp
        End Get
        Set(ByVal value As Integer)
            Me._NumProp_pcp = value
        End Set
    End Property

    Public Overridable Property NumPcs_pcp() As Integer
        Get
            Return Me._NumPcs_pcp
        End Get
        Set(ByVal value As Integer)
            Me._NumPcs_pcp = value
        End Set
    End Property

    Public Overridable Property NumParcel_pcp() As Integer
        Get
            Return Me._NumParcel_pcp
        End Get
        Set(ByVal value As Integer)
            Me._NumParcel_pcp = value
        End Set
    End Property

    Public Overridable Property PorcentRec_pcp() As Double
        Get
            Return Me._PorcentRec_pcp
        End Get
        Set(ByVal value As Double)
            Me._PorcentRec_pcp = value
        End Set
    End Property

    Public Overridable Property PorcentParcCom_pcp() As Double
        Get
            Return Me._PorcentParcCom_pcp
        End Get
        Set(ByVal value As Double)
            Me._PorcentParcCom_pcp = value
        End Set
    End Property

    Public Overridable Property FormaLiberacao_pcp() As Byte
        Get
            Return Me._FormaLiberacao_pcp
        End Get
        Set(ByVal value As Byte)
            Me._FormaLiberacao_pcp = value
        End Set
    End Property

    Public Overridable Property NumParcelaProposta_pcp() As Integer
        Get
            ' Value throws InvalidOperationException on an empty field instead of returning zero.
            Return Me._NumParcelaProposta_pcp.Value
        End Get
        Set(ByVal value As Integer)
            Me._NumParcelaProposta_pcp = value
        End Set
    End Property

    Public Overridable Property TipoPar_pcp() As String
        Get
            Return Me._TipoPar_pcp
        End Get
        Set(ByVal value As String)
            Me._TipoPar_pcp = value
        End Set
    End Property

    Public Overridable Property CodigoStatusEscritura_pcp() As Integer
        Get
            ' Behaves like NumParcelaProposta_pcp: it throws while _CodigoStatusEscritura_pcp
            ' holds no value.
            Return Me._CodigoStatusEscritura_pcp.Value
        End Get
        Set(ByVal value As Integer)
            Me._CodigoStatusEscritura_pcp = value
        End Set
    End Property

    Public Overridable Property ParcelamentoAut_pcp() As Byte
        Get
            Return Me._ParcelamentoAut_pcp
        End Get
        Set(ByVal value As Byte)
            Me._ParcelamentoAut_pcp = value
        End Set
    End Property

    ''' <summary>
    ''' Due date of the commission installment, kept in memory only: no column of the table holds
    ''' it, so it is filled only where a query returns a column of this name.
    ''' </summary>
    Public Property DataVctoPcp As Date

    Private colunas As _PropostaComissaoParcelamento.PropostaComissaoParcelamentoColumnNames
    ''' <summary>
    ''' Created on first request and cached in colunas, so every later call returns the same
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _PropostaComissaoParcelamento.PropostaComissaoParcelamentoColumnNames
        If colunas Is Nothing Then
            colunas = New _PropostaComissaoParcelamento.PropostaComissaoParcelamentoColumnNames()
        End If
        Return colunas
    End Function
End Class
