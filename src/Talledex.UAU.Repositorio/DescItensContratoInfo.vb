Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela Con0_DescItens
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DescItensContratoInfo
    Inherits Talledex.UAU.DAL.Info
    
    ''' <summary>
    ''' Int16 like Item_descI, so only -32768 through 32767 fit.
    ''' </summary>
    Private _Empresa_descI As Int16
    Private _Contrato_descI As Int32
    Private _Item_descI As Int16
    Private _Cod_DescI As String
    ''' <summary>
    ''' _Taxa_descI, _DtCriacao_descI and _Forn_descI are the only nullable fields. Each is empty
    ''' after the parameterless constructor, and its property getter throws until a value is set.
    ''' </summary>
    Private _Taxa_descI As Nullable(Of Double)
    Private _DtCriacao_descI As Nullable(Of DateTime)
    Private _Venc_descI As String
    Private _ItemProc_descI As String
    Private _Forn_descI As Nullable(Of Int32)
    Private _CAP_descI As String
    Private _Quem_descI As String
    Private _CodigoCmf_DescI As String
    Private _ChqNominal_DescI As String
    ''' <summary>
    ''' A plain Double, unlike _Taxa_descI, so it reads as 0 rather than throwing when never set.
    ''' </summary>
    Private _Valor_DescI As Double
    ''' <summary>
    ''' Reads as False after the parameterless constructor.
    ''' </summary>
    Private _FornProcPrincipal_DescI As Boolean



#Region "Construtores"

    Public Sub New()

    End Sub
    ''' <summary>
    ''' All fifteen values are required, and the nullable ones are taken as plain types. An instance
    ''' built here therefore has every nullable field filled; no overload leaves one empty.
    ''' Assignment goes through the Overridable properties, so derived overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_descI As Int16, ByVal Contrato_descI As Int32, ByVal Item_descI As Int16, ByVal Cod_DescI As String, ByVal Taxa_descI As Double, ByVal DtCriacao_descI As DateTime, ByVal Venc_descI As String, ByVal ItemProc_descI As String, ByVal Forn_descI As Int32, ByVal CAP_descI As String, ByVal Quem_descI As String, ByVal CodigoCmf_DescI As String, ByVal ChqNominal_DescI As String, ByVal Valor_DescI As Double, ByVal FornProcPrincipal_DescI As Boolean)
        Me.Empresa_descI = Empresa_descI
        Me.Contrato_descI = Contrato_descI
        Me.Item_descI = Item_descI
        Me.Cod_DescI = Cod_DescI
        Me.Taxa_descI = Taxa_descI
        Me.DtCriacao_descI = DtCriacao_descI
        Me.Venc_descI = Venc_descI
        Me.ItemProc_descI = ItemProc_descI
        Me.Forn_descI = Forn_descI
        Me.CAP_descI = CAP_descI
        Me.Quem_descI = Quem_descI
        Me.CodigoCmf_DescI = CodigoCmf_DescI
        Me.ChqNominal_DescI = ChqNominal_DescI
        Me.Valor_DescI = Valor_DescI
        Me.FornProcPrincipal_DescI = FornProcPrincipal_DescI
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela Con0_DescItens do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica Empresa_descI
    ''' </summary>
    Public Overridable Property Empresa_descI() As Int16
        Get
            Return Me._Empresa_descI
        End Get
        Set(ByVal value As Int16)
            Me._Empresa_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Contrato_descI
    ''' </summary>
    Public Overridable Property Contrato_descI() As Int32
        Get
            Return Me._Contrato_descI
        End Get
        Set(ByVal value As Int32)
            Me._Contrato_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Item_descI
    ''' </summary>
    Public Overridable Property Item_descI() As Int16
        Get
            Return Me._Item_descI
        End Get
        Set(ByVal value As Int16)
            Me._Item_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Cod_DescI
    ''' </summary>
    Public Overridable Property Cod_DescI() As String
        Get
            Return Me._Cod_DescI
        End Get
        Set(ByVal value As String)
            Me._Cod_DescI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Taxa_descI
    ''' </summary>
    Public Overridable Property Taxa_descI() As Double
        Get
            ' Throws InvalidOperationException when _Taxa_descI holds no value.
            Return Me._Taxa_descI.Value
        End Get
        Set(ByVal value As Double)
            Me._Taxa_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DtCriacao_descI
    ''' </summary>
    Public Overridable Property DtCriacao_descI() As DateTime
        Get
            ' Reading before any assignment throws InvalidOperationException, as with Taxa_descI.
            Return Me._DtCriacao_descI.Value
        End Get
        Set(ByVal value As DateTime)
            Me._DtCriacao_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Venc_descI
    ''' </summary>
    Public Overridable Property Venc_descI() As String
        Get
            Return Me._Venc_descI
        End Get
        Set(ByVal value As String)
            Me._Venc_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica ItemProc_descI
    ''' </summary>
    Public Overridable Property ItemProc_descI() As String
        Get
            Return Me._ItemProc_descI
        End Get
        Set(ByVal value As String)
            Me._ItemProc_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Forn_descI
    ''' </summary>
    Public Overridable Property Forn_descI() As Int32
        Get
            ' Reading before any assignment throws InvalidOperationException. An assigned zero is
            ' a real value here, distinct from the empty state left by the parameterless
            ' constructor.
            Return Me._Forn_descI.Value
        End Get
        Set(ByVal value As Int32)
            Me._Forn_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CAP_descI
    ''' </summary>
    Public Overridable Property CAP_descI() As String
        Get
            Return Me._CAP_descI
        End Get
        Set(ByVal value As String)
            Me._CAP_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Quem_descI
    ''' </summary>
    Public Overridable Property Quem_descI() As String
        Get
            Return Me._Quem_descI
        End Get
        Set(ByVal value As String)
            Me._Quem_descI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CodigoCmf_DescI
    ''' </summary>
    Public Overridable Property CodigoCmf_DescI() As String
        Get
            Return Me._CodigoCmf_DescI
        End Get
        Set(ByVal value As String)
            Me._CodigoCmf_DescI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica ChqNominal_DescI
    ''' </summary>
    Public Overridable Property ChqNominal_DescI() As String
        Get
            Return Me._ChqNominal_DescI
        End Get
        Set(ByVal value As String)
            Me._ChqNominal_DescI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Valor_DescI
    ''' </summary>
    Public Overridable Property Valor_DescI() As Double
        Get
            Return Me._Valor_DescI
        End Get
        Set(ByVal value As Double)
            Me._Valor_DescI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica FornProcPrincipal_DescI
    ''' </summary>
    Public Overridable Property FornProcPrincipal_DescI() As Boolean
        Get
            Return Me._FornProcPrincipal_DescI
        End Get
        Set(ByVal value As Boolean)
            Me._FornProcPrincipal_DescI = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela Con0_DescItens do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _DescItensContrato.DescItensContratoColumnNames
        ' Created on the first call; the same object is returned on each later call.
        If m_columNames Is Nothing Then
            m_columNames = New _DescItensContrato.DescItensContratoColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _DescItensContrato.DescItensContratoColumnNames

#End Region
End Class
