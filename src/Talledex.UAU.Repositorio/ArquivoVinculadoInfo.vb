' Holds one linked-file record in memory: each value sits in a protected field and is read and
' written through an overridable property of the same name. ColumnNames hands out a column-name
' helper from the data layer, built lazily. Values arrive either one at a time through the setters
' after the empty constructor, or all at once through the full constructor, which sends every
' argument through those same setters. Two fields are nullable while their properties are not, so
' a value must be set before it is read.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual builds a dual COM class interface from the public members, including those inherited
''' from Info. Adding, removing or reordering public members therefore changes the layout that
''' early-bound COM callers depend on.
''' </summary>
<Runtime.InteropServices.ClassInterfaceAttribute(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ArquivoVinculadoInfo
    Inherits Info

#Region " Declaração de Variaveis "

    Protected _Num_arq As Integer
    Protected _Identificador_arq As String
    ''' <summary>
    ''' Has no value under the empty constructor and only gets one when Empresa_arq is assigned.
    ''' Because it is Protected, a derived class can write it directly and skip the overridable
    ''' setter.
    ''' </summary>
    Protected _Empresa_arq As Nullable(Of Int16)
    Protected _Caminho_arq As String
    Protected _UsrCad_arq As String
    Protected _DataCad_arq As DateTime
    Protected _Origem_arq As Byte
    ''' <summary>
    ''' Like _Empresa_arq, it stays without a value until NumArc_arq is assigned.
    ''' </summary>
    Protected _NumArc_arq As Nullable(Of Integer)
    Protected _Compactado_arq As Boolean

#End Region


#Region " Definição do Esquema "


#End Region
#Region " Construtores "

    ''' <summary>
    ''' Leaves every field at its type default: 0 for numbers, Nothing for strings,
    ''' DateTime.MinValue for DataCad_arq, False for Compactado_arq, and no value for the two
    ''' nullable fields.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the overridable properties rather than the fields, so an override in a
    ''' derived class already runs during construction. The parameters are plain value types, so
    ''' both nullable fields end up holding a value.
    ''' </summary>
    Public Sub New(ByVal Num_arq As Integer, ByVal Identificador_arq As String, ByVal Empresa_arq As Int16, ByVal Caminho_arq As String, ByVal UsrCad_arq As String, ByVal DataCad_arq As DateTime, ByVal Origem_arq As Byte, ByVal NumArc_arq As Integer, ByVal Compactado_arq As Boolean)
        Me.Num_arq = Num_arq
        Me.Identificador_arq = Identificador_arq
        Me.Empresa_arq = Empresa_arq
        Me.Caminho_arq = Caminho_arq
        Me.UsrCad_arq = UsrCad_arq
        Me.DataCad_arq = DataCad_arq
        Me.Origem_arq = Origem_arq
        Me.NumArc_arq = NumArc_arq
        Me.Compactado_arq = Compactado_arq
    End Sub

#End Region


#Region " Propriedades "

    'Numero sequencial do arquivo no banco
    Public Overridable Property Num_arq() As Integer
        Get
            Return _Num_arq
        End Get
        Set(ByVal Value As Integer)
            _Num_arq = Value
        End Set
    End Property

    ' Identificador do responsável pelo arquivo (empresa, funcionario, etc)
    Public Overridable Property Identificador_arq() As String
        Get
            Return _Identificador_arq
        End Get
        Set(ByVal Value As String)
            _Identificador_arq = Value
        End Set
    End Property

    'Empresa a qual o arquivo esta ligado
    Public Overridable Property Empresa_arq() As Int16
        Get
            ' Narrowing Nullable(Of Int16) to Int16 throws InvalidOperationException when the
            ' field is empty. For example, calling New ArquivoVinculadoInfo() and then reading
            ' Empresa_arq fails, but after setting Empresa_arq = 5 the read returns 5.
            Return _Empresa_arq
        End Get
        Set(ByVal Value As Int16)
            _Empresa_arq = Value
        End Set
    End Property

    Public Overridable Property Caminho_arq() As String
        Get
            Return _Caminho_arq
        End Get
        Set(ByVal Value As String)
            _Caminho_arq = Value
        End Set
    End Property

    'Usuario que gravou o registro no banco
    Public Overridable Property UsrCad_arq() As String
        Get
            Return _UsrCad_arq
        End Get
        Set(ByVal Value As String)
            _UsrCad_arq = Value
        End Set
    End Property

    'Data em que o registro foi gravado
    Public Overridable Property DataCad_arq() As DateTime
        Get
            Return _DataCad_arq
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_arq = Value
        End Set
    End Property

    Public Overridable Property Origem_arq() As Byte
        Get
            Return _Origem_arq
        End Get
        Set(ByVal Value As Byte)
            _Origem_arq = Value
        End Set
    End Property

    Public Overridable Property NumArc_arq() As Integer
        Get
            ' Has the same empty-field rule as Empresa_arq: reading before any assignment throws
            ' InvalidOperationException.
            Return _NumArc_arq
        End Get
        Set(ByVal Value As Integer)
            _NumArc_arq = Value
        End Set
    End Property

    'Se o Arquivo esta compactado
    Public Overridable Property Compactado_arq() As Boolean
        Get
            Return _Compactado_arq
        End Get
        Set(ByVal Value As Boolean)
            _Compactado_arq = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ' Esta propriedade fornece nomes fortemente tipados para as colunas, para 
    ' serem usados em classes de filtro e ordenação
    Private _colNomes As _ArquivoVinculado.ArquivoVinculadoColumnNames
    ''' <summary>
    ''' Creates the helper on the first call and caches it in _colNomes, so later calls on the same
    ''' instance return that same object, while each Info instance builds its own.
    ''' </summary>
    Public Function ColumnNames() As _ArquivoVinculado.ArquivoVinculadoColumnNames
        If _colNomes Is Nothing Then
            _colNomes = New _ArquivoVinculado.ArquivoVinculadoColumnNames
        End If
        Return _colNomes
    End Function
#End Region

End Class
