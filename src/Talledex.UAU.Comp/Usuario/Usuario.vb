' Carries a UsuariosInfo value through COM together with a source login, a set of Boolean Copia
' flags, a department, an inactivate mark and an original email. Every property is a plain get and
' set over its own private field, with no validation, no defaults beyond the type's own and no
' side effects. No property reads another or sets another, so callers can set them in any order,
' and only the code that consumes an instance gives them meaning.
Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices

Namespace Usuario
''' <summary>
''' AutoDual builds the COM interface from the public members. Adding, removing or reordering them
''' changes the layout that early-bound COM clients depend on.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class Usuario


    ''' <summary>
    ''' Holds UsrInfo, the source login LoginUsrOrigem, and one Copia flag per kind of setup to copy
    ''' from that login. Every flag starts False, so nothing is copied unless it is set.
    ''' </summary>
    Private usrInfoValue As UsuariosInfo
    ''' <summary>
    ''' Stays Nothing until LoginUsrOrigem is set; the setter takes any string, and nothing here
    ''' checks that the login exists.
    ''' </summary>
    Private loginUsrOrigemValue As String
    Private copiaLotacaoDepartamentoValue As Boolean
    Private copiaPermissaoUsuarioValue As Boolean
    Private copiaConfiguracaoUsuarioValue As Boolean
    Private copiaPermissaoPorObraValue As Boolean
    Private copiaValoresAlcadaValue As Boolean
    Private copiaPermissaoBancoValue As Boolean
    Private copiaEstruturaConsValue As Boolean
    Private copiaECommerceValue As Boolean
    Private copiaPerfilValue As Boolean
    ''' <summary>
    ''' Departamento, MarcouInativarUsuario and EmailOriginal are stored as given. Nothing and empty
    ''' strings are accepted.
    ''' </summary>
    Private departamentoValue As String
    ''' <summary>
    ''' False unless set; storing True only records the mark, and nothing in this class acts on it.
    ''' </summary>
    Private marcouInativarUsuarioValue As Boolean
    Private emailOriginalValue As String
    ''' <summary>
    ''' Declared apart from the other Copia flags but behaves the same way: False until its property
    ''' is set.
    ''' </summary>
    Private copiaGrupoDoUsuarioValue As Boolean

    ''' <summary>
    ''' The getter returns whatever the setter last stored; there is no lazy creation, so reading it
    ''' before any set gives the type's default.
    ''' </summary>
    Public Property UsrInfo() As UsuariosInfo
        Get
            Return usrInfoValue
        End Get
        Set(ByVal value As UsuariosInfo)
            usrInfoValue = value
        End Set
    End Property
    Public Property LoginUsrOrigem() As String
        Get
            Return loginUsrOrigemValue
        End Get
        Set(ByVal value As String)
            ' A later set simply replaces the earlier value; the class keeps no history and raises
            ' no change notice.
            loginUsrOrigemValue = value
        End Set
    End Property
    Public Property CopiaLotacaoDepartamento() As Boolean
        Get
            Return copiaLotacaoDepartamentoValue
        End Get
        Set(ByVal value As Boolean)
            copiaLotacaoDepartamentoValue = value
        End Set
    End Property
    Public Property CopiaPermissaoUsuario() As Boolean
        Get
            Return copiaPermissaoUsuarioValue
        End Get
        Set(ByVal value As Boolean)
            copiaPermissaoUsuarioValue = value
        End Set
    End Property
    Public Property CopiaConfiguracaoUsuario() As Boolean
        Get
            Return copiaConfiguracaoUsuarioValue
        End Get
        Set(ByVal value As Boolean)
            copiaConfiguracaoUsuarioValue = value
        End Set
    End Property
    Public Property CopiaPermissaoPorObra() As Boolean
        Get
            Return copiaPermissaoPorObraValue
        End Get
        Set(ByVal value As Boolean)
            copiaPermissaoPorObraValue = value
        End Set
    End Property
    Public Property CopiaValoresAlcada() As Boolean
        Get
            Return copiaValoresAlcadaValue
        End Get
        Set(ByVal value As Boolean)
            copiaValoresAlcadaValue = value
        End Set
    End Property
    Public Property CopiaPermissaoBanco() As Boolean
        Get
            Return copiaPermissaoBancoValue
        End Get
        Set(ByVal value As Boolean)
            copiaPermissaoBancoValue = value
        End Set
    End Property
    Public Property CopiaEstruturaCons() As Boolean
        Get
            Return copiaEstruturaConsValue
        End Get
        Set(ByVal value As Boolean)
            copiaEstruturaConsValue = value
        End Set
    End Property
    Public Property CopiaECommerce() As Boolean
        Get
            Return copiaECommerceValue
        End Get
        Set(ByVal value As Boolean)
            copiaECommerceValue = value
        End Set
    End Property
    Public Property CopiaPerfil() As Boolean
        Get
            Return copiaPerfilValue
        End Get
        Set(ByVal value As Boolean)
            copiaPerfilValue = value
        End Set
    End Property
    ''' <summary>
    ''' Not read from or written to UsrInfo; the two values are stored separately.
    ''' </summary>
    Public Property Departamento() As String
        Get
            Return departamentoValue
        End Get
        Set(ByVal value As String)
            departamentoValue = value
        End Set
    End Property
    Public Property MarcouInativarUsuario() As Boolean
        Get
            Return marcouInativarUsuarioValue
        End Get
        Set(ByVal value As Boolean)
            marcouInativarUsuarioValue = value
        End Set
    End Property
    ''' <summary>
    ''' Holds only the value a caller stored; it is not taken from UsrInfo and is never compared
    ''' with it here.
    ''' </summary>
    Public Property EmailOriginal() As String
        Get
            Return emailOriginalValue
        End Get
        Set(ByVal value As String)
            emailOriginalValue = value
        End Set
    End Property
    Public Property CopiaGrupoDoUsuario() As Boolean
        Get
            Return copiaGrupoDoUsuarioValue
        End Get
        Set(ByVal value As Boolean)
            ' Like every setter in the class it stores the Boolean as given, so setting False
            ' after True clears the flag.
            copiaGrupoDoUsuarioValue = value
        End Set
    End Property

End Class
End Namespace
