' Supplies the session user context through ISessionUser. The user name comes from the claims of
' the current HTTP principal, and the active company is stored per user in a dictionary keyed by
' that name. Client code, client name and the test-database flag are loaded together on first
' read, from general configuration and the registry. The "Vazio" sentinel marks them as not yet
' loaded. Dispose drops the dictionary once and marks the object disposed.
Imports System.Collections.Generic
Imports System.Security.Claims
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Sistema

''' <summary>
''' Responsável por armazenar e controlar a sessão do usuário
''' </summary>
Public Class UAUSessionUser
    Implements ISessionUser
#Region "Variaveis locais"

    ''' <summary>
    ''' String que simula valor vazio,, pra conseguir entrar no bloco caso a Key seja igual a valor vazio 
    ''' </summary>
    Private Const ChaveLimpa As String = "Vazio"
    Private Const Item_cfg As String = "ConfGeral"
    Private Const NomeEmpresa As String = "WEmpresa"
    Private Const CodigoEmpresa = "WCodigoEmpresaTalledex"
    Private disposed As Boolean = False

    ''' <summary>
    ''' Keys are the upper-cased UsuarioUAU values, so each user served by the same instance keeps a
    ''' separate active company.
    ''' </summary>
    Dim EmpresaAtivavalue As New Dictionary(Of String, Integer)
    Dim valueCodigoCliente As String = ChaveLimpa
    Dim valueNomeCliente As String = ChaveLimpa
    Dim valueVersaoTeste As Boolean = False
#End Region

#Region "Métodos e Functions Públicas"

    ''' <summary>
    ''' Faz a limpeza do objeto Sessão
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' The flag is set in Finally, so later calls do nothing even if the first cleanup threw.
        If Not disposed Then
            Try
                EmpresaAtivavalue = Nothing
                GC.SuppressFinalize(Me)
                GC.Collect()
            Finally
                disposed = True
            End Try
        End If
    End Sub

#End Region


#Region "Getter e Setter"
    Public ReadOnly Property UsuarioUAU As String Implements Helpers.Sistema.ISessionUser.UsuarioUAU
        Get
            Try
                Dim _claims As IEnumerable(Of Claim)
                ' Any failure here falls to the Catch and yields an empty string. Examples are no
                ' current HTTP context, a principal that is not a ClaimsPrincipal, or fewer than
                ' three claims.
                _claims = (CType(System.Web.HttpContext.Current.User, ClaimsPrincipal)).Claims
                Dim selectedItem As String = _claims.ToList()(2).Value 'possido 3 o username
                If String.IsNullOrEmpty(selectedItem) Then selectedItem = _claims.ToList()(1).Value 'possido 2 o sub
                Return selectedItem.ToUpper
            Catch ex As Exception
                Return String.Empty
            End Try
        End Get
    End Property

    Public ReadOnly Property ModuloUau As String Implements Helpers.Sistema.ISessionUser.ModuloUau
        Get
            Return "UAUAPI"
        End Get
    End Property

    Public Property EmpresaAtiva As Integer Implements Helpers.Sistema.ISessionUser.EmpresaAtiva
        Get
            ' UsuarioUAU is resolved again on every access, so the key follows the current
            ' request's user. A user with no stored company reads 0. Example: a user "abc" is
            ' stored under "ABC".
            If EmpresaAtivavalue.ContainsKey(UsuarioUAU) Then
                Return EmpresaAtivavalue(UsuarioUAU)
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Integer)
            ' Replaces the current user's stored company, or adds it on first assignment.
            If EmpresaAtivavalue.ContainsKey(UsuarioUAU) Then
                EmpresaAtivavalue(UsuarioUAU) = Value
            Else
                EmpresaAtivavalue.Add(UsuarioUAU, Value)
            End If
        End Set
    End Property

    Public ReadOnly Property CodigoCliente As String Implements Helpers.Sistema.ISessionUser.CodigoCliente
        Get
            ' Both client fields start as the sentinel. CarregarConfiguracao fills both in one
            ' pass, so reading either property also loads the other.
            If valueCodigoCliente = ChaveLimpa Then
                CarregarConfiguracao()
            End If
            Return valueCodigoCliente
        End Get
    End Property

    Public ReadOnly Property NomeCliente As String Implements Helpers.Sistema.ISessionUser.NomeCliente
        Get
            If valueNomeCliente = ChaveLimpa Then
                CarregarConfiguracao()
            End If
            Return valueNomeCliente
        End Get
    End Property

    Public ReadOnly Property VersaoTeste As Boolean Implements Helpers.Sistema.ISessionUser.VersaoTeste
        Get
            ' The test flag has no sentinel of its own. It counts as loaded once both client
            ' fields differ from ChaveLimpa.
            If valueCodigoCliente = ChaveLimpa OrElse valueNomeCliente = ChaveLimpa Then
                CarregarConfiguracao()
            End If
            Return valueVersaoTeste
        End Get
    End Property

    Private Sub CarregarConfiguracao()
        Try
            Dim oGerConfiguracoeUAUs As New GerConfiguracoesUAU
            valueCodigoCliente = oGerConfiguracoeUAUs.ConsultarConfigGerais(Item_cfg, CodigoEmpresa, "-1")
            valueNomeCliente = oGerConfiguracoeUAUs.ConsultarConfigGerais(Item_cfg, NomeEmpresa, "-1")

            Dim oGerRegistro As New GerRegistro
            valueVersaoTeste = oGerRegistro.VerificarTipoBancoTeste()
        Catch ex As Exception
            ' Throw without an argument keeps the original stack. If the name lookup fails after
            ' the code was assigned, CodigoCliente will not reload, but the next NomeCliente or
            ' VersaoTeste read repeats the whole load.
            Throw
        End Try
    End Sub
#End Region

End Class
