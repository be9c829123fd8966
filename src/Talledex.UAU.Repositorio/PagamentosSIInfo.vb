Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela Sup0_PagamentosSI
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PagamentosSIInfo
    Inherits Talledex.UAU.DAL.Info
    
    Private _Empresa_psi As Int16
    Private _Obra_psi As String
    ''' <summary>
    ''' _DataPgto_psi, _Valor_psi, _Acresc_psi, _CodForn_psi, _Banco_psi, _CodCont_psi and
    ''' _NumPedReq_psi are nullable. Each is empty after the parameterless constructor, and its
    ''' property getter throws until a value is set.
    ''' </summary>
    Private _DataPgto_psi As Nullable(Of DateTime)
    Private _Valor_psi As Nullable(Of Double)
    Private _Ins_psi As String
    ''' <summary>
    ''' The only date that is not nullable, so it reads as DateTime.MinValue rather than throwing
    ''' when never set.
    ''' </summary>
    Private _PlMes_psi As DateTime
    Private _Sequencia_psi As Int32
    Private _Acresc_psi As Nullable(Of Double)
    Private _CodForn_psi As Nullable(Of Int32)
    ''' <summary>
    ''' Nullable Int16; an assigned value must lie in -32768 through 32767.
    ''' </summary>
    Private _Banco_psi As Nullable(Of Int16)
    Private _Conta_psi As String
    Private _CategMovFin_psi As String
    Private _CodCont_psi As Nullable(Of Int32)
    Private _NumPedReq_psi As Nullable(Of Int32)



#Region "Construtores"

    ''' <summary>
    ''' Leaves all seven nullable fields empty, so reading any of their properties before assignment
    ''' throws InvalidOperationException.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Every nullable field is taken as a plain type, so an instance built here has all of them
    ''' filled; no overload leaves one empty. Assignment goes through the Overridable properties.
    ''' </summary>
    Public Sub New(ByVal Empresa_psi As Int16, ByVal Obra_psi As String, ByVal DataPgto_psi As DateTime, ByVal Valor_psi As Double, ByVal Ins_psi As String, ByVal PlMes_psi As DateTime, ByVal Sequencia_psi As Int32, ByVal Acresc_psi As Double, ByVal CodForn_psi As Int32, ByVal Banco_psi As Int16, ByVal Conta_psi As String, ByVal CategMovFin_psi As String, ByVal CodCont_psi As Int32, ByVal NumPedReq_psi As Int32)
        Me.Empresa_psi = Empresa_psi
        Me.Obra_psi = Obra_psi
        Me.DataPgto_psi = DataPgto_psi
        Me.Valor_psi = Valor_psi
        Me.Ins_psi = Ins_psi
        Me.PlMes_psi = PlMes_psi
        Me.Sequencia_psi = Sequencia_psi
        Me.Acresc_psi = Acresc_psi
        Me.CodForn_psi = CodForn_psi
        Me.Banco_psi = Banco_psi
        Me.Conta_psi = Conta_psi
        Me.CategMovFin_psi = CategMovFin_psi
        Me.CodCont_psi = CodCont_psi
        Me.NumPedReq_psi = NumPedReq_psi
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela Sup0_PagamentosSI do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica Empresa_psi
    ''' </summary>
    Public Overridable Property Empresa_psi() As Int16
        Get
            Return Me._Empresa_psi
        End Get
        Set(ByVal value As Int16)
            Me._Empresa_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Obra_psi
    ''' </summary>
    Public Overridable Property Obra_psi() As String
        Get
            Return Me._Obra_psi
        End Get
        Set(ByVal value As String)
            Me._Obra_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataPgto_psi
    ''' </summary>
    Public Overridable Property DataPgto_psi() As DateTime
        Get
            ' Throws InvalidOperationException when _DataPgto_psi holds no value.
            Return Me._DataPgto_psi.Value
        End Get
        Set(ByVal value As DateTime)
            Me._DataPgto_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Valor_psi
    ''' </summary>
    Public Overridable Property Valor_psi() As Double
        Get
            ' Throws InvalidOperationException when _Valor_psi holds no value. An assigned 0 is a
            ' real value and reads back normally.
            Return Me._Valor_psi.Value
        End Get
        Set(ByVal value As Double)
            Me._Valor_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Ins_psi
    ''' </summary>
    Public Overridable Property Ins_psi() As String
        Get
            Return Me._Ins_psi
        End Get
        Set(ByVal value As String)
            Me._Ins_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica PlMes_psi
    ''' </summary>
    Public Overridable Property PlMes_psi() As DateTime
        Get
            Return Me._PlMes_psi
        End Get
        Set(ByVal value As DateTime)
            Me._PlMes_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Sequencia_psi
    ''' </summary>
    Public Overridable Property Sequencia_psi() As Int32
        Get
            Return Me._Sequencia_psi
        End Get
        Set(ByVal value As Int32)
            Me._Sequencia_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Acresc_psi
    ''' </summary>
    Public Overridable Property Acresc_psi() As Double
        Get
            ' Reading before any assignment throws InvalidOperationException.
            Return Me._Acresc_psi.Value
        End Get
        Set(ByVal value As Double)
            Me._Acresc_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CodForn_psi
    ''' </summary>
    Public Overridable Property CodForn_psi() As Int32
        Get
            Return Me._CodForn_psi.Value
        End Get
        Set(ByVal value As Int32)
            Me._CodForn_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Banco_psi
    ''' </summary>
    Public Overridable Property Banco_psi() As Int16
        Get
            ' Reading before any assignment throws InvalidOperationException.
            Return Me._Banco_psi.Value
        End Get
        Set(ByVal value As Int16)
            Me._Banco_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Conta_psi
    ''' </summary>
    Public Overridable Property Conta_psi() As String
        Get
            Return Me._Conta_psi
        End Get
        Set(ByVal value As String)
            Me._Conta_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CategMovFin_psi
    ''' </summary>
    Public Overridable Property CategMovFin_psi() As String
        Get
            Return Me._CategMovFin_psi
        End Get
        Set(ByVal value As String)
            Me._CategMovFin_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CodCont_psi
    ''' </summary>
    Public Overridable Property CodCont_psi() As Int32
        Get
            Return Me._CodCont_psi.Value
        End Get
        Set(ByVal value As Int32)
            Me._CodCont_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica NumPedReq_psi
    ''' </summary>
    Public Overridable Property NumPedReq_psi() As Int32
        Get
            Return Me._NumPedReq_psi.Value
        End Get
        Set(ByVal value As Int32)
            Me._NumPedReq_psi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela Sup0_PagamentosSI do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _PagamentosSI.PagamentosSIColumnNames
        ' Created on the first call; every later call returns the same object.
        If m_columNames Is Nothing Then
            m_columNames = New _PagamentosSI.PagamentosSIColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _PagamentosSI.PagamentosSIColumnNames

#End Region
End Class
