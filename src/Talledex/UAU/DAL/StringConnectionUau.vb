Imports System.Runtime.InteropServices

Namespace UAU.DAL
    ''' <summary>
    ''' Classe responsavel por carregar os dados necessario para montar a String de Conexão.
    ''' Componente Manager utiliza esta Classe.
    ''' </summary>
    ''' <remarks></remarks>
    <ComVisible(False)> _
    Public Structure StringConnectionUau

        ''' <summary>
        ''' Responsável por guardar a informação do servidor que será conectado o banco Uau.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private _servidorBdUau As String
        ''' <summary>
        ''' This is a structure, so assigning it or passing it ByVal makes an independent copy.
        ''' Setting a property on a copy leaves the original unchanged. It is marked
        ''' ComVisible(False), so COM clients cannot see it; only .NET code can use it.
        ''' </summary>
        Public Property servidorBdUau() As String
            Get
                Return _servidorBdUau
            End Get
            Set(ByVal value As String)
                _servidorBdUau = value
            End Set
        End Property

        ''' <summary>
        ''' Responsável por guardar a informação qual é o nome do banco que será conectado
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private _nomeBdUau As String
        Public Property nomeBdUau() As String
            Get
                Return _nomeBdUau
            End Get
            Set(ByVal value As String)
                _nomeBdUau = value
            End Set
        End Property

        ''' <summary>
        ''' Responsável por guardar a informação que tipo do provedor: SqlServer
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private _providerSqlServer As String
        ''' <summary>
        ''' The provider name is kept as given and is not checked here.
        ''' </summary>
        Public Property providerSqlServer() As String
            Get
                Return _providerSqlServer
            End Get
            Set(ByVal value As String)
                _providerSqlServer = value
            End Set
        End Property

        ''' <summary>
        ''' Responsável por guardar a informação da senha de acesso à base de dados
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private _senhaBdUau As String
        Public Property senhaBdUau() As String
            Get
                Return _senhaBdUau
            End Get
            Set(ByVal value As String)
                _senhaBdUau = value
            End Set
        End Property

        ''' <summary>
        ''' Responsável por guardar a informação qual a Role de acesso do usuário
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private _roleBdUau As String
        Public Property roleBdUau() As String
            Get
                Return _roleBdUau
            End Get
            Set(ByVal value As String)
                _roleBdUau = value
            End Set
        End Property

        ''' <summary>
        ''' Responsável por guardar a informação que tipo do usuário ou a sessao abrira
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private _usuarioBdUau As String
        Public Property usuarioBdUau() As String
            Get
                Return _usuarioBdUau
            End Get
            Set(ByVal value As String)
                _usuarioBdUau = value
            End Set
        End Property

        ''' <summary>
        ''' The pool size is kept as text, for example "100". Any code that needs it as a number has
        ''' to convert it, and nothing here checks that it is numeric.
        ''' </summary>
        Private _maxpool As String
        Public Property maxpool() As String
            Get
                Return _maxpool
            End Get
            Set(ByVal value As String)
                _maxpool = value
            End Set
        End Property

        ''' <summary>
        ''' Responsável por guardar o caminho do Banco de Dados. Obs.: Combase em Acess
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private _caminhoUauBd As String
        ''' <summary>
        ''' This is a file path for an Access-based database, unlike the server and database name
        ''' above, which are used for SQL Server.
        ''' </summary>
        Public Property caminhoUauBd() As String
            Get
                Return _caminhoUauBd
            End Get
            Set(ByVal value As String)
                _caminhoUauBd = value
            End Set
        End Property


    End Structure

End Namespace
