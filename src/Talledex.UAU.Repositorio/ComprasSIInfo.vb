Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela Sup0_ComprasSI
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ComprasSIInfo
    Inherits Talledex.UAU.DAL.Info
    
    ''' <summary>
    ''' No field here is nullable, so every getter returns a value. After the parameterless
    ''' constructor the five dates read as DateTime.MinValue and Valor_csi reads as 0.
    ''' </summary>
    Private _Sequencia_csi As Int32
    ''' <summary>
    ''' Int16, so only -32768 through 32767 fit.
    ''' </summary>
    Private _Empresa_csi As Int16
    Private _Obra_csi As String
    Private _Ins_csi As String
    Private _PlMes_csi As DateTime
    Private _DataPedido_csi As DateTime
    Private _DataOrdCompra_csi As DateTime
    Private _DataEntrega_csi As DateTime
    Private _DataAplic_csi As DateTime
    Private _Valor_csi As Double



#Region "Construtores"

    ''' <summary>
    ''' Leaves Obra_csi and Ins_csi as Nothing, not as empty strings.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Takes ten values in field order, with no check on how the dates relate to one another.
    ''' Assignment runs through the Overridable properties, so derived overrides execute during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Sequencia_csi As Int32, ByVal Empresa_csi As Int16, ByVal Obra_csi As String, ByVal Ins_csi As String, ByVal PlMes_csi As DateTime, ByVal DataPedido_csi As DateTime, ByVal DataOrdCompra_csi As DateTime, ByVal DataEntrega_csi As DateTime, ByVal DataAplic_csi As DateTime, ByVal Valor_csi As Double)
        Me.Sequencia_csi = Sequencia_csi
        Me.Empresa_csi = Empresa_csi
        Me.Obra_csi = Obra_csi
        Me.Ins_csi = Ins_csi
        Me.PlMes_csi = PlMes_csi
        Me.DataPedido_csi = DataPedido_csi
        Me.DataOrdCompra_csi = DataOrdCompra_csi
        Me.DataEntrega_csi = DataEntrega_csi
        Me.DataAplic_csi = DataAplic_csi
        Me.Valor_csi = Valor_csi
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela Sup0_ComprasSI do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica Sequencia_csi
    ''' </summary>
    Public Overridable Property Sequencia_csi() As Int32
        Get
            Return Me._Sequencia_csi
        End Get
        Set(ByVal value As Int32)
            Me._Sequencia_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Empresa_csi
    ''' </summary>
    Public Overridable Property Empresa_csi() As Int16
        Get
            Return Me._Empresa_csi
        End Get
        Set(ByVal value As Int16)
            Me._Empresa_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Obra_csi
    ''' </summary>
    Public Overridable Property Obra_csi() As String
        Get
            Return Me._Obra_csi
        End Get
        Set(ByVal value As String)
            Me._Obra_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Ins_csi
    ''' </summary>
    Public Overridable Property Ins_csi() As String
        Get
            Return Me._Ins_csi
        End Get
        Set(ByVal value As String)
            Me._Ins_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica PlMes_csi
    ''' </summary>
    Public Overridable Property PlMes_csi() As DateTime
        Get
            Return Me._PlMes_csi
        End Get
        Set(ByVal value As DateTime)
            Me._PlMes_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataPedido_csi
    ''' </summary>
    Public Overridable Property DataPedido_csi() As DateTime
        Get
            Return Me._DataPedido_csi
        End Get
        Set(ByVal value As DateTime)
            Me._DataPedido_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataOrdCompra_csi
    ''' </summary>
    Public Overridable Property DataOrdCompra_csi() As DateTime
        Get
            Return Me._DataOrdCompra_csi
        End Get
        Set(ByVal value As DateTime)
            Me._DataOrdCompra_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataEntrega_csi
    ''' </summary>
    Public Overridable Property DataEntrega_csi() As DateTime
        Get
            Return Me._DataEntrega_csi
        End Get
        Set(ByVal value As DateTime)
            Me._DataEntrega_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataAplic_csi
    ''' </summary>
    Public Overridable Property DataAplic_csi() As DateTime
        Get
            Return Me._DataAplic_csi
        End Get
        Set(ByVal value As DateTime)
            Me._DataAplic_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Valor_csi
    ''' </summary>
    Public Overridable Property Valor_csi() As Double
        Get
            Return Me._Valor_csi
        End Get
        Set(ByVal value As Double)
            Me._Valor_csi = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela Sup0_ComprasSI do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _ComprasSI.ComprasSIColumnNames
        ' Created on the first call and reused afterwards.
        If m_columNames Is Nothing Then
            m_columNames = New _ComprasSI.ComprasSIColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _ComprasSI.ComprasSIColumnNames

#End Region
End Class
