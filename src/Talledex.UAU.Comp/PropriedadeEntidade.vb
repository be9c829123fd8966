''' <summary>
''' Holds the description of one table column used in validation: its name, label, SQL type, size,
''' numeric precision and scale, whether it accepts null, and a list of ValidarExpressao entries.
''' The validation classes use the positional constructors. The database path uses the parameterless
''' constructor and sets each property. Size, precision and scale are strings, empty where the
''' measure does not apply. DtoPropertyEntidade, a simpler holder with a fixed entity name, sits
''' alongside.
''' </summary>
Public Class PropriedadeEntidade

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes the same arguments in the same order as the seven-argument constructor, plus the
    ''' expression list. That list replaces the empty one from the field initializer and is stored
    ''' as the same reference.
    ''' </summary>
    Public Sub New(nomeCampo As String,
                   descricao As String,
                   tipoCampo As String,
                   tamanhoCampo As String,
                   precisaoNumerica As String,
                   casasDecimais As String,
                   permiteNulo As Boolean,
                   listaExpressao As List(Of ValidarExpressao))

        _nomeCampo = nomeCampo
        _descricao = descricao
        _tipoCampo = tipoCampo
        _tamanhoCampo = tamanhoCampo
        _precisaoNumerica = precisaoNumerica
        _casasDecimais = casasDecimais
        _permiteNulo = permiteNulo
        _listaExpressao = listaExpressao

    End Sub

    ''' <summary>
    ''' Leaves ListaExpressao as the empty list from the field initializer, so callers can add to it
    ''' or loop over it without a null check.
    ''' </summary>
    Public Sub New(nomeCampo As String, descricao As String, tipoCampo As String, tamanhoCampo As String, precisaoNumerica As String, casasDecimais As String, permiteNulo As Boolean)

        _nomeCampo = nomeCampo
        _descricao = descricao
        _tipoCampo = tipoCampo
        _tamanhoCampo = tamanhoCampo
        _precisaoNumerica = precisaoNumerica
        _casasDecimais = casasDecimais
        _permiteNulo = permiteNulo

    End Sub

#Region "Variaveis"

    Private _nomeCampo As String
    Private _descricao As String
    Private _tipoCampo As String
    Private _tamanhoCampo As String
    Private _precisaoNumerica As String
    Private _casasDecimais As String
    Private _permiteNulo As Boolean
    ''' <summary>
    ''' This initializer runs for every constructor. An instance therefore starts with an empty,
    ''' non-null expression list unless the eight-argument constructor or the setter replaces it.
    ''' </summary>
    Private _listaExpressao As New List(Of ValidarExpressao)

#End Region

#Region "Propriedades"

    Public Property NomeCampo() As String
        Get
            Return Me._nomeCampo
        End Get
        Set(value As String)
            Me._nomeCampo = value
        End Set
    End Property

    Public Property Descricao() As String
        Get
            Return Me._descricao
        End Get
        Set(value As String)
            Me._descricao = value
        End Set
    End Property

    Public Property TamanhoCampo() As String
        Get
            Return Me._tamanhoCampo
        End Get
        Set(value As String)
            Me._tamanhoCampo = value
        End Set
    End Property

    Public Property PrecisaoNumerica() As String
        Get
            Return Me._precisaoNumerica
        End Get
        Set(value As String)
            Me._precisaoNumerica = value
        End Set
    End Property

    Public Property CasasDecimais() As String
        Get
            Return Me._casasDecimais
        End Get
        Set(value As String)
            Me._casasDecimais = value
        End Set
    End Property

    Public Property PermiteNulo() As Boolean
        Get
            Return Me._permiteNulo
        End Get
        Set(value As Boolean)
            Me._permiteNulo = value
        End Set
    End Property

    Public Property TipoCampo() As String
        Get
            Return Me._tipoCampo
        End Get
        Set(value As String)
            Me._tipoCampo = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any list, including Nothing. The getter returns the stored list itself,
    ''' so changes made through it reach this instance.
    ''' </summary>
    Public Property ListaExpressao() As List(Of ValidarExpressao)
        Get
            Return Me._listaExpressao
        End Get
        Set(value As List(Of ValidarExpressao))
            Me._listaExpressao = value
        End Set
    End Property

#End Region

End Class

Public Class DtoPropertyEntidade

    ''' <summary>
    ''' The entity name can only be set here and is exposed read-only through Entidade. The other
    ''' fields stay Nothing until their setters run.
    ''' </summary>
    Public Sub New(entidade As String)
        Me._entidade = entidade
    End Sub

#Region "Variaveis"

    Private ReadOnly _entidade As String
    Private _campos As String
    Private _tipoCampo As String
    Private _tamanhoCampo As String
    ''' <summary>
    ''' Unlike in PropriedadeEntidade, nullability here is held as a string rather than a Boolean.
    ''' </summary>
    Private _permiteNulo As String

#End Region

#Region "Propriedades"

    Public ReadOnly Property Entidade() As String
        Get
            Return Me._entidade
        End Get
    End Property

    Public Property Campos() As String
        Get
            Return Me._campos
        End Get
        Set(value As String)
            Me._campos = value
        End Set
    End Property

    Public Property TipoCampo() As String
        Get
            Return Me._tipoCampo
        End Get
        Set(value As String)
            Me._tipoCampo = value
        End Set
    End Property

    Public Property TamanhoCampo() As String
        Get
            Return Me._tamanhoCampo
        End Get
        Set(value As String)
            Me._tamanhoCampo = value
        End Set
    End Property

    Public Property PermiteNulo() As String
        Get
            Return Me._permiteNulo
        End Get
        Set(value As String)
            Me._permiteNulo = value
        End Set
    End Property

#End Region

End Class
