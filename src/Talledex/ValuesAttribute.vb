''' <summary>
''' Usado para resolver o Db padrão do 'UAUTabEstados'.
''' </summary>
''' <remarks></remarks>
<AttributeUsageAttribute(AttributeTargets.Property, AllowMultiple:=True, Inherited:=True)>
Public Class ValuesAttribute
    Inherits Attribute

#Region "Constructors"

    ''' <summary>
    ''' Construtor vazio para suportar Reflection
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Cria uma nova instância de ValuesAttribute usando os valores padrões.
    ''' </summary>
    ''' <param name="_codigo">Valor do codigo enumerador.</param>
    ''' <param name="_descricao">Valor a descrição do codigo.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _codigo As Integer,
                   ByVal _descricao As String)
        ' A property can carry several of these, one per coded value. Lookups match on Codigo and
        ' take the first match, so each code should appear once per property.
        Codigo = _codigo
        Descricao = _descricao
    End Sub

    ''' <summary>
    ''' Cria uma nova instância de ValuesAttribute usando os valores padrões.
    ''' </summary>
    ''' <param name="_codigo">Valor do codigo enumerador.</param>
    ''' <param name="_descricao">Valor a descrição do codigo.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _codigo As Boolean,
                   ByVal _descricao As String)
        ' True is stored as code 1 and False as 0, so boolean codes use the same Integer Codigo as
        ' numeric ones.
        Codigo = IIf(_codigo, 1, 0)
        Descricao = _descricao
    End Sub

#End Region

#Region "Propriedades"

    Private _Codigo As Integer
    ''' <summary>
    ''' Retorna a chave do codigo enumerador.
    ''' </summary>
    ''' <value>SmallInt (2 bytes)</value>
    ''' <returns>SmallInt</returns>
    ''' <remarks></remarks>
    Public Property Codigo() As Integer
        Get
            Return _Codigo
        End Get
        Set(ByVal value As Integer)
            _Codigo = value
        End Set
    End Property

    Private _Descricao As String
    ''' <summary>
    ''' Retorna a descrição do codigo.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Descricao() As String
        Get
            Return _Descricao
        End Get
        Set(ByVal value As String)
            _Descricao = value
        End Set
    End Property

#End Region


End Class
