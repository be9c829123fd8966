' Pairs a Usuarios record (UsrInfo) with extra settings: a source login, ten Boolean flags whose
' names start with Copia, a department, a MarcouInativarUsuario flag and an original email. Each
' property is a plain get/set over its own private backing field, with no validation, side effects
' or links between fields, so any mix of values can be set. A new instance starts with every
' Boolean False and every String and UsrInfo Nothing. CopiarPerfilDeOutroUsuarioRequest and
' GravarUsuarioRequest both carry an instance in their usr property.
Namespace UAUApi.Models.Usuarios
    Public Class Usuario
        ''' <summary>
        ''' Usuarios is a class, so this field holds a reference and edits made through the object
        ''' returned by UsrInfo change the one held here.
        ''' </summary>
        Private usrInfoValue As Usuarios
        ''' <summary>
        ''' Never checked against UsrInfo.login_usr; the two may differ, match or both be Nothing.
        ''' </summary>
        Private loginUsrOrigemValue As String
        ''' <summary>
        ''' The Copia flags run from here through copiaPerfilValue, plus copiaGrupoDoUsuarioValue
        ''' below, ten in all; each starts False, so an untouched instance has every one off.
        ''' </summary>
        Private copiaLotacaoDepartamentoValue As Boolean
        Private copiaPermissaoUsuarioValue As Boolean
        Private copiaConfiguracaoUsuarioValue As Boolean
        Private copiaPermissaoPorObraValue As Boolean
        Private copiaValoresAlcadaValue As Boolean
        Private copiaPermissaoBancoValue As Boolean
        Private copiaEstruturaConsValue As Boolean
        Private copiaECommerceValue As Boolean
        Private copiaPerfilValue As Boolean
        Private departamentoValue As String
        Private marcouInativarUsuarioValue As Boolean
        ''' <summary>
        ''' Kept apart from UsrInfo.email_usr with nothing here syncing them, so comparing the two
        ''' shows whatever each was last set to.
        ''' </summary>
        Private emailOriginalValue As String
        Private copiaGrupoDoUsuarioValue As Boolean

        ''' <summary>
        ''' Accepts Nothing, and no default Usuarios is created, so code reading UsrInfo members
        ''' must check for Nothing first.
        ''' </summary>
        Public Property UsrInfo() As Usuarios
            Get
                Return usrInfoValue
            End Get
            Set(value As Usuarios)
                usrInfoValue = value
            End Set
        End Property

        Public Property LoginUsrOrigem As String
            Get
                Return loginUsrOrigemValue
            End Get
            Set(value As String)
                loginUsrOrigemValue = value
            End Set
        End Property

        Public Property CopiaLotacaoDepartamento As Boolean
            Get
                Return copiaLotacaoDepartamentoValue
            End Get
            Set(value As Boolean)
                copiaLotacaoDepartamentoValue = value
            End Set
        End Property

        Public Property CopiaPermissaoUsuario As Boolean
            Get
                Return copiaPermissaoUsuarioValue
            End Get
            Set(value As Boolean)
                copiaPermissaoUsuarioValue = value
            End Set
        End Property

        Public Property CopiaConfiguracaoUsuario As Boolean
            Get
                Return copiaConfiguracaoUsuarioValue
            End Get
            Set(value As Boolean)
                copiaConfiguracaoUsuarioValue = value
            End Set
        End Property

        Public Property CopiaPermissaoPorObra As Boolean
            Get
                Return copiaPermissaoPorObraValue
            End Get
            Set(value As Boolean)
                copiaPermissaoPorObraValue = value
            End Set
        End Property

        Public Property CopiaValoresAlcada As Boolean
            Get
                Return copiaValoresAlcadaValue
            End Get
            Set(value As Boolean)
                copiaValoresAlcadaValue = value
            End Set
        End Property

        Public Property CopiaPermissaoBanco As Boolean
            Get
                Return copiaPermissaoBancoValue
            End Get
            Set(value As Boolean)
                copiaPermissaoBancoValue = value
            End Set
        End Property

        Public Property CopiaEstruturaCons As Boolean
            Get
                Return copiaEstruturaConsValue
            End Get
            Set(value As Boolean)
                copiaEstruturaConsValue = value
            End Set
        End Property

        Public Property CopiaECommerce As Boolean
            Get
                Return copiaECommerceValue
            End Get
            Set(value As Boolean)
                copiaECommerceValue = value
            End Set
        End Property

        Public Property CopiaPerfil As Boolean
            Get
                Return copiaPerfilValue
            End Get
            Set(value As Boolean)
                copiaPerfilValue = value
            End Set
        End Property

        ''' <summary>
        ''' Separate from UsrInfo, whose Usuarios type has only representadepartamento_usr, a
        ''' Boolean, rather than a department string.
        ''' </summary>
        Public Property Departamento As String
            Get
                Return departamentoValue
            End Get
            Set(value As String)
                departamentoValue = value
            End Set
        End Property

        ''' <summary>
        ''' False by default; setting it changes no other field, including UsrInfo.status_usr.
        ''' </summary>
        Public Property MarcouInativarUsuario As Boolean
            Get
                Return marcouInativarUsuarioValue
            End Get
            Set(value As Boolean)
                marcouInativarUsuarioValue = value
            End Set
        End Property

        Public Property EmailOriginal As String
            Get
                Return emailOriginalValue
            End Get
            Set(value As String)
                emailOriginalValue = value
            End Set
        End Property

        ''' <summary>
        ''' The tenth Copia flag, declared after EmailOriginal but behaving like the others: a bare
        ''' get/set defaulting to False.
        ''' </summary>
        Public Property CopiaGrupoDoUsuario As Boolean
            Get
                Return copiaGrupoDoUsuarioValue
            End Get
            Set(value As Boolean)
                copiaGrupoDoUsuarioValue = value
            End Set
        End Property
    End Class
End Namespace
