' Holds one Estabelecimentos record for COM callers: private fields back overridable properties,
' the twelve-argument constructor passes every value through those properties, and ColumnNames
' creates and caches one column-name object per instance. All fields are plain types except
' _NumProduto_est. After the parameterless constructor, NumProduto_est is therefore the only
' property whose read throws InvalidOperationException. The others return their defaults, such as
' 0, Nothing or Date.MinValue.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual exposes the public members through a generated dual COM interface shaped by those
''' members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EstabelecimentosInfo
	Inherits Info
	
	Private _Num_est As Int16
    Private _Conta_est As String
    Private _Banco_est As Int16
    Private _Empresa_est As Int16
    ''' <summary>
    ''' Byte, so NumAdq_est accepts only 0 through 255.
    ''' </summary>
    Private _NumAdq_est As Byte
    Private _UsrCad_est As String
    Private _CodEstab_est As String
    Private _Descr_est As String
    Private _TokenIntegracao_est As String
    ''' <summary>
    ''' Plain Date: when unset it reads as Date.MinValue rather than failing.
    ''' </summary>
    Private _DataCad_est As Date
    Private _AtInat_est As Byte
    ''' <summary>
    ''' The only nullable field; the public setter always supplies a value, so it stays empty only
    ''' on instances made without the full constructor.
    ''' </summary>
    Private _NumProduto_est As Nullable(Of Int32)


#Region " Construtores "
   
	Public Sub New()
    End Sub
	
	''' <summary>
	''' TokenIntegracao_est has no ByVal keyword, which in Visual Basic still means pass by value,
	''' so it behaves like the other parameters.
	''' </summary>
	Public Sub New(ByVal Num_est As Int16, ByVal Conta_est As String, ByVal Banco_est As Int16, ByVal Empresa_est As Int16, ByVal NumAdq_est As Byte, ByVal UsrCad_est As String, ByVal CodEstab_est As String, ByVal Descr_est As String, TokenIntegracao_est As String, ByVal DataCad_est As Date, ByVal AtInat_est As Byte, ByVal NumProduto_est As Int32)
        ' Each assignment goes through the overridable property, so a derived override of a setter
        ' runs during construction.
        Me.Num_est = Num_est
        Me.Conta_est = Conta_est
        Me.Banco_est = Banco_est
        Me.Empresa_est = Empresa_est
        Me.NumAdq_est = NumAdq_est
        Me.UsrCad_est = UsrCad_est
        Me.CodEstab_est = CodEstab_est
        Me.Descr_est = Descr_est
        Me.TokenIntegracao_est = TokenIntegracao_est
        Me.DataCad_est = DataCad_est
        Me.AtInat_est = AtInat_est
        Me.NumProduto_est = NumProduto_est
    End Sub
	
#End Region


#Region "Public Properties"

    ''' Número do Estabelecimento
    Public Overridable Property Num_est() As Int16
        Get
            Return Me._Num_est
        End Get
        Set(ByVal value As Int16)
            _Num_est = value
        End Set
    End Property

    Public Overridable Property Conta_est() As String
        Get
            Return Me._Conta_est
        End Get
        Set(ByVal value As String)
            _Conta_est = value
        End Set
    End Property

    ''' Codigo do banco
    Public Overridable Property Banco_est() As Int16
        Get
            Return Me._Banco_est
        End Get
        Set(ByVal value As Int16)
            _Banco_est = value
        End Set
    End Property

    ''' Código da Empresa
    Public Overridable Property Empresa_est() As Int16
        Get
            Return Me._Empresa_est
        End Get
        Set(ByVal value As Int16)
            _Empresa_est = value
        End Set
    End Property

    ''' Numero de Adquirimento
    Public Overridable Property NumAdq_est() As Byte
        Get
            Return Me._NumAdq_est
        End Get
        Set(ByVal value As Byte)
            _NumAdq_est = value
        End Set
    End Property

    ''' Usuario que cadastrou
    Public Overridable Property UsrCad_est() As String
        Get
            Return Me._UsrCad_est
        End Get
        Set(ByVal value As String)
            _UsrCad_est = value
        End Set
    End Property

    ''' Código do Estabelecimento
    Public Overridable Property CodEstab_est() As String
        Get
            Return Me._CodEstab_est
        End Get
        Set(ByVal value As String)
            _CodEstab_est = value
        End Set
    End Property

    ''' Descrição do Estabelecimento
    Public Overridable Property Descr_est() As String
        Get
            Return Me._Descr_est
        End Get
        Set(ByVal value As String)
            _Descr_est = value
        End Set
    End Property

	''' Token de Integração
    Public Overridable Property TokenIntegracao_est() As String
        Get
            Return Me._TokenIntegracao_est
        End Get
        Set(ByVal value As String)
            _TokenIntegracao_est = value
        End Set
    End Property

	''' Data de Cadastro
    Public Overridable Property DataCad_est() As Date
        Get
            Return Me._DataCad_est
        End Get
        Set(ByVal value As Date)
            _DataCad_est = value
        End Set
    End Property

    ''' Ativo ?
    Public Overridable Property AtInat_est() As Byte
        Get
            Return Me._AtInat_est
        End Get
        Set(ByVal value As Byte)
            _AtInat_est = value
        End Set
    End Property

    ' Produto Amarrado
    Public Overridable Property NumProduto_est() As Int32
        Get
            ' Converts Int32? to Int32, throwing InvalidOperationException when no value is
            ' stored.
            Return _NumProduto_est
        End Get
        Set(ByVal value As Int32)
            _NumProduto_est = value
        End Set
    End Property

#End Region


#Region " Retornar Referencia "
		
	Public Function ColumnNames() As _Estabelecimentos.EstabelecimentosColumnNames
		' The first call builds the column-name object; later calls return it unchanged, so it is
		' shared by all callers of this instance.
		If Me.m_ColumnNames Is Nothing Then
			Me.m_ColumnNames = New _Estabelecimentos.EstabelecimentosColumnNames()
		End If
		Return Me.m_ColumnNames
	End Function
	
    ''' <summary>
    ''' Backing cache for ColumnNames; Nothing until first use.
    ''' </summary>
    Private m_ColumnNames As _Estabelecimentos.EstabelecimentosColumnNames
	
#End Region
	
End Class
