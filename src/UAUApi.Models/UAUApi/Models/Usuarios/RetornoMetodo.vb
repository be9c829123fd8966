' Holds the outcome of one operation, with its kind (RecuperaDados), a StatusRetorno, a message
' and several user values: login name, password, e-mail, a Usuarios object and a separate
' UsuarioAD name. Every property just reads or writes its own private backing field, with no
' checks or conversion. Any value, including Nothing, is stored and returned exactly as assigned.
' Callers fill in only the members that matter for the operation, and the rest keep their
' defaults.
Namespace UAUApi.Models.Usuarios

    Public Class RetornoMetodo
        Private tipoOperacao As RecuperaDados
        Private statusOperacao As StatusRetorno
        Private mensagemOperacao As String
        Private usuarioOperacao As String
        ''' <summary>
        ''' Senha keeps the password as given, in plain text, for as long as this object lives.
        ''' </summary>
        Private senhaOperacao As String
        Private emailOperacao As String
        ''' <summary>
        ''' A reference to a Usuarios object; the getter hands back that same instance, not a copy.
        ''' </summary>
        Private usuarioInfo As Usuarios
        Private usuarioDominio As String

        Public Property Operacao() As RecuperaDados
            Get
                Return tipoOperacao
            End Get
            Set(ByVal value As RecuperaDados)
                tipoOperacao = value
            End Set
        End Property

        Public Property Status() As StatusRetorno
            Get
                Return statusOperacao
            End Get
            Set(ByVal value As StatusRetorno)
                statusOperacao = value
            End Set
        End Property

        Public Property Mensagem() As String
            Get
                Return mensagemOperacao
            End Get
            Set(ByVal value As String)
                mensagemOperacao = value
            End Set
        End Property

        Public Property Usuario() As String
            Get
                Return usuarioOperacao
            End Get
            Set(ByVal value As String)
                usuarioOperacao = value
            End Set
        End Property

        Public Property Senha() As String
            Get
                Return senhaOperacao
            End Get
            Set(ByVal value As String)
                senhaOperacao = value
            End Set
        End Property

        Public Property Email() As String
            Get
                Return emailOperacao
            End Get
            Set(ByVal value As String)
                emailOperacao = value
            End Set
        End Property

        Public Property InfoUsuario() As Usuarios
            Get
                Return usuarioInfo
            End Get
            Set(ByVal value As Usuarios)
                usuarioInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Backed by usuarioDominio, kept apart from Usuario's field, so one result can carry both
        ''' names at once.
        ''' </summary>
        Public Property UsuarioAD() As String
            Get
                Return usuarioDominio
            End Get
            Set(ByVal value As String)
                usuarioDominio = value
            End Set
        End Property
    End Class
End Namespace
