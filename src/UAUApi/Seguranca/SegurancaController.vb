' Exposes HTTP endpoints for program permission checks, the obras a user may access, the password
' rule record, and password expiry, change and inactivation. The permission endpoints, the mobile
' list check and the Friend overload all call PossuiPermissaoPrograma, which reads a permission
' sum from GerPermissoes, falls back to the program's module when the program sum is -1, and lets
' ContemPermissao decide. The two password-rule endpoints share
' ConsultarPrimeiraRegrasSenhaUauInterno, which supplies built-in defaults when no rule row loads.
' Public endpoints turn exceptions into ResponseHandler.ServerError, while private helpers
' rethrow. No state lives on the controller; each call builds its own component objects.
Imports System.Web.Http
Imports System.Web.Http.Description
Imports UAUApi.Models
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports System.Data


Namespace Seguranca
''' <summary>
''' Every route below is relative to this versioned prefix, so a caller must supply the apiVersion
''' segment.
''' </summary>
<RoutePrefix("api/v{version:apiVersion}/Seguranca")>
Public Class SegurancaController
    Inherits ApiController

    <Route("ChecarPermissao")>
    Public Function ChecarPermissao(request As Models.Seguranca.ChecarPermissaoRequest) As IHttpActionResult
        Try
            ' Uses the authenticated user and no empresa or obra, so only the program-level
            ' permission sum is read.
            Return Ok(PossuiPermissaoPrograma(request.programa, request.permissao_solicitada))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
    <Route("ChecarPermissaoMob")>
    Public Function ChecarPermissaoMob(request As Models.Seguranca.ChecarPermissaoMobRequest) As IHttpActionResult
        Try
            ' Passing empresa 0 forces the program-level path. If request.usuario is empty or
            ' Nothing, VB string comparison treats it as equal to "", and the check falls back to
            ' the authenticated user.
            Return Ok(PossuiPermissaoPrograma(request.programa, request.permissao_solicitada, 0, String.Empty, request.usuario))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ChecarPermissaoObra")> _
    Public Function ChecarPermissaoObra(request As Models.Seguranca.ChecarPermissaoObraRequest) As IHttpActionResult
        Try
            ' Obra-level lookup happens only when empresa is nonzero and obra is non-empty;
            ' otherwise this behaves like ChecarPermissao.
            Return Ok(PossuiPermissaoPrograma(request.programa, request.permissao_solicitada, request.empresa, request.obra))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


    ''' <summary>
    ''' Server-side entry for other code. Its argument order differs from PossuiPermissaoPrograma,
    ''' and exceptions reach the caller instead of becoming an HTTP error.
    ''' </summary>
    Friend Function ChecarPermissaoObra(Empresa As Short, obra As String, Programa As String, PermissaoSolicitada As Talledex.UAU.Comp.EnumPermissaoUAU) As Boolean
        Try

            Return PossuiPermissaoPrograma(Programa, PermissaoSolicitada, Empresa, obra)

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns whether the user holds the requested permission on the program. An explicit program
    ''' sum wins, and a program sum of -1 defers to the module.
    ''' </summary>
    Private Function PossuiPermissaoPrograma(strPrograma As String, EnumPermissaoSolicitada As Talledex.UAU.Comp.EnumPermissaoUAU, Optional shEmpresa As Short = 0, Optional strObra As String = "", Optional usuarioMob As String = "") As Boolean

        ' Both values are needed for the obra-specific lookup. Empresa 0 with obra "A", or empresa
        ' 5 with obra "", both fall back to the global program lookup.
        Dim TemObra As Boolean = (shEmpresa <> 0) AndAlso (String.IsNullOrEmpty(strObra) = False)
        Dim CompGPermissoes As New GerPermissoes
        Dim bRetorno As Boolean
        ' A non-empty usuarioMob lets mobile callers check a user other than the one
        ' authenticated.
        Dim usuario As String = If(usuarioMob = "", AutenticadorHandler.UsuarioAutenticado, usuarioMob)
        Dim sPrefixoPrg As String = String.Empty
        Dim sPrefixoComPrefixoPrg As String = String.Empty
        Dim sPrefixoModulo As String = String.Empty

        Try

            Dim prefixo As String
            If TemObra Then
                prefixo = usuario & "-" & shEmpresa & "-" & strObra & "-" & strPrograma
            Else
                prefixo = usuario & "-" & strPrograma
            End If

            Dim intSomaPermissaProg As Short
            If TemObra Then
                intSomaPermissaProg = CompGPermissoes.BuscaSomatorioPermissaoPrograma(usuario, shEmpresa, strObra, strPrograma)
            Else
                intSomaPermissaProg = CompGPermissoes.BuscaSomatorioPermissaoPrograma(usuario, strPrograma)
            End If


            ' Enum.Parse on a numeric string returns that number, so this test amounts to
            ' intSomaPermissaProg = -1.
            If CInt(System.Enum.Parse(GetType(EnumPermissaoUAU), intSomaPermissaProg.ToString())) = -1 Then

                '------ O usuário não tem permissão explícita para o programa, vamos checar a permissão do modulo
                'TK21059 Permissões de programa com valor "Nenhuma" não estão respeitando a permissão de modulo
                sPrefixoModulo = CompGPermissoes.ConsultarModuloDoPrograma(strPrograma)

                Dim intSomaPermissaoModulo As Short

                If Not String.IsNullOrEmpty(sPrefixoModulo) Then

                    '------ O programa faz parte de um modulo 
                    Dim sPrefixoComModulo As String = usuario & "-" & sPrefixoModulo

                    ' The module sum is always read with the user-and-program overload, without
                    ' empresa or obra, even when the program check was obra-specific.
                    intSomaPermissaoModulo = CompGPermissoes.BuscaSomatorioPermissaoPrograma(usuario, sPrefixoModulo)

                    If intSomaPermissaoModulo = -1 Then    '------ O usuário não tem permissão explícita para o modulo, vamos definir como TOTAL
                        intSomaPermissaoModulo = 1
                    End If

                Else

                    '------ O programa não é filho de nenhum modulo, vamos definir como TOTAL
                    intSomaPermissaoModulo = 1

                End If

                ' Example: program sum -1, module found with sum -1, so 1 is passed here. With no
                ' module, 1 is also passed. A module sum other than -1 is used as read.
                bRetorno = CompGPermissoes.ContemPermissao(intSomaPermissaoModulo, EnumPermissaoSolicitada)

                '-----------------------------------
            Else

                ' Any program sum other than -1, including 0, is decided here without looking at
                ' the module.
                bRetorno = CompGPermissoes.ContemPermissao(intSomaPermissaProg, EnumPermissaoSolicitada)

            End If

            Return bRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    <Route("BuscaObrasUsuario")> _
    Public Function BuscaObrasUsuario() As IHttpActionResult
        Dim CompPermissoes As New GerPermissoes
        Dim usuario As String = AutenticadorHandler.UsuarioAutenticado
        Dim strPrefixoPrg As String   '------ Prefixo para leitura da tab. de permissões por programa

        strPrefixoPrg = usuario & "-Obras"

        Dim Query = ""
        Dim objObras As New Repositorio.Obras()
        Try
            ' The first Obras instance only supplies the column names. It is replaced by the
            ' object the query returns.
            objObras = CompPermissoes.ConsultarObrasUsuario(usuario.Trim, New String() {objObras.ColumnNamesCOM.Cod_obr, objObras.ColumnNamesCOM.Empresa_obr})

            ' The Do...Loop While reads the current row before calling MoveNext, so the RowCount
            ' guard keeps an empty result from reading a missing row.
            If objObras.RowCount > 0 Then
                Do
                    ' Two rows, obra "A1" in empresa 1 and "B2" in empresa 3, build "A1-1,B2-3,".
                    Query += objObras.Cod_obr & "-" & objObras.Empresa_obr & ","
                Loop While objObras.MoveNext
            End If
            If Not (Query.Trim = "") Then
                ' Drops the trailing comma, giving "A1-1,B2-3". An empty result stays "".
                Query = Mid(Query, 1, Len(Query) - 1)
            End If
            Return Ok(Query)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


    <Route("ConsultarObrasEmpresasPorUsuario")> _
     Public Function ConsultarObrasEmpresasPorUsuario(request As Models.Seguranca.ConsultarObrasEmpresasPorUsuarioRequest) As IHttpActionResult
        Try
            Using CompObra As New GerObras
                Dim Info As New Repositorio.Obras
                ' Empresa is fixed at 0 here, unlike ConsultarObrasPorUsuarioEmpresa, which
                ' forwards the requested empresa to the same method.
                Dim be = CompObra.ConsultarObrasEmpresasPorUsuario(request.login_usuario, 0)
                ' Wraps the result's view in a DataSet whose table is named "Obras" before JSON
                ' serialization.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(be.DefaultView, "Obras"))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ConsultarObrasPorUsuarioEmpresa")> _
     Public Function ConsultarObrasPorUsuarioEmpresa(request As Models.Seguranca.ConsultarObrasPorUsuarioEmpresaRequest) As IHttpActionResult
        Try
            Using CompObra As New GerObras
                Dim Info As New Repositorio.Obras
                Dim be = CompObra.ConsultarObrasEmpresasPorUsuario(request.usuario, request.empresa)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(be.DefaultView, "Obras"))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Anonymous so the login screen can pick its method before any user is authenticated.
    ''' </summary>
    <AllowAnonymous>
    <Route("ConsultarMetodoLogin")> _
    Public Function ConsultarMetodoLogin() As IHttpActionResult
        Try

            Dim ds As DataSet = ConsultarPrimeiraRegrasSenhaUauInterno()

            If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then

                ' Returns the stored column as text, while the fallback below returns a
                ' MetodoLogin value, so the payload type depends on which branch runs.
                Return Ok(ds.Tables(0).Rows(0)("MetodoLogin_RgrShUAU").ToString())
            Else

                ' Reached only when the DataSet has no table or its first table has no row.
                Return Ok(Of MetodoLogin)(MetodoLogin.UsuarioUAU)
            End If

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


    ''' <summary>
    ''' Anonymous; returns the whole first rule row as JSON.
    ''' </summary>
    <AllowAnonymous>
    <Route("ConsultarPrimeiraRegrasSenhaUau")> _
     Public Function ConsultarPrimeiraRegrasSenhaUau() As IHttpActionResult
        Try
            Return Utilitarios.RetornaDataSetJson(ConsultarPrimeiraRegrasSenhaUauInterno())
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Shared by ConsultarMetodoLogin and ConsultarPrimeiraRegrasSenhaUau, so both see the same row
    ''' or the same defaults.
    ''' </summary>
    Private Function ConsultarPrimeiraRegrasSenhaUauInterno() As DataSet
        Dim objRegraSenha As New Repositorio.RegrasSenhaUAU
        Try
            ' Only one rule record is read; if several exist, the query decides which comes first.
            objRegraSenha.Query.Top = 1
            objRegraSenha.Query.Load("AND")
            If objRegraSenha.RowCount = 0 Then
                ' Adds the built-in defaults when the table holds no rule, so callers get a row
                ' shaped like a stored one.
                objRegraSenha.AddNew(PadraoRegrasSenhaUau)
            End If
            Return MetodosGerais.RetornaDataSet(objRegraSenha.DefaultView)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the fallback rule: minimum length 3, no strong password, history 0, expiry days 0, no
    ''' inactivation, login method 0, AD domain 1, automatic login on.
    ''' </summary>
    Private Function PadraoRegrasSenhaUau() As Repositorio.RegrasSenhaUAUInfo
        Dim objDefault As New Repositorio.RegrasSenhaUAUInfo
        Try
            objDefault.Num_RgrShUau = 0
            objDefault.TamanhoMinimo_RgrShUau = 3
            objDefault.SenhaForte_RgrShUau = False
            objDefault.QtdeHistorico_RgrShUau = 0
            objDefault.DiasExpiracao_RgrShUau = 0
            objDefault.InativarUsuario_RgrShUau = False
            objDefault.MetodoLogin_RgrShUau = 0
            objDefault.DominioAD_RgrShUau = 1
            objDefault.LoginAutomatico_RgrShUau = True
            Return objDefault
        Catch ex As Exception
            Throw
        End Try
    End Function

    <Route("SenhaUsuarioExpirada")> _
    Public Function SenhaUsuarioExpirada(request As Models.Seguranca.SenhaUsuarioExpiradaRequest) As IHttpActionResult
        ' The expiry rule itself lives in GerSeguranca; this endpoint only returns its Boolean.
        Dim CompGerSeguranca As New Comp.GerSeguranca
        Try
            Dim blnExpirada As Boolean = CompGerSeguranca.SenhaUsuarioExpirada(request.usuario)
            Return Ok(blnExpirada)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        Finally
            If Not CompGerSeguranca Is Nothing Then
                CompGerSeguranca = Nothing
            End If
        End Try
    End Function

    <Route("DiasRestantesExpiraSenhaUsr")> _
    Public Function DiasRestantesExpiraSenhaUsr(request As Models.Seguranca.DiasRestantesExpiraSenhaUsrRequest) As IHttpActionResult
        Dim CompGerSeguranca As New Comp.GerSeguranca
        Try
            ' The day count is returned as computed by GerSeguranca, with no clamping here.
            Dim intDias As Integer = CompGerSeguranca.DiasRestantesExpiraSenhaUsr(request.usuario)
            Return Ok(intDias)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        Finally
            If Not CompGerSeguranca Is Nothing Then
                CompGerSeguranca = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Anonymous because it runs after a failed login, when no authenticated user exists; the named
    ''' user is passed to GerSeguranca.
    ''' </summary>
    <AllowAnonymous>
    <Route("InativarUsuarioPorSenhaErrada")> _
    Public Function InativarUsuarioPorSenhaErrada(request As Models.Seguranca.InativarUsuarioPorSenhaErradaRequest) As IHttpActionResult
        Dim CompGerSeguranca As New Comp.GerSeguranca
        Try
            CompGerSeguranca.InativarUsuarioPorSenhaErrada(request.usuario)
            Return Ok()
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        Finally
            If Not CompGerSeguranca Is Nothing Then
                CompGerSeguranca = Nothing
            End If
        End Try
    End Function

    <Route("AlterarSenha")>
    Public Function AlterarSenha(request As Models.Seguranca.AlterarSenhaRequest) As IHttpActionResult
        Dim CompSeguranca As New GerSeguranca
        Try
            If String.IsNullOrEmpty(request.senha_criptografada) Then
                ' When the client sends only the plain password, the encrypted form is derived
                ' here, so GerSeguranca always receives both values.
                request.senha_criptografada = Talledex.UAU.Utils.Criptografia.CriptografaSenhaUAU(request.senha)
            End If

            CompSeguranca.AlterarSenha(request.usuario, request.senha, request.senha_criptografada)

            Return Ok()

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        Finally
            If Not CompSeguranca Is Nothing Then
                CompSeguranca = Nothing
            End If
        End Try
    End Function


    <Route("ConsultarObrasEmpresasContratosPorUsuario")> _
     Public Function ConsultarObrasEmpresasContratosPorUsuario(request As Models.Seguranca.ConsultarObrasEmpresasContratosPorUsuarioRequest) As IHttpActionResult
        Try
            Using CompObra As New GerObras
                Dim Info As New Repositorio.Obras
                ' As with ConsultarObrasEmpresasPorUsuario, empresa is fixed at 0, and the result
                ' is serialized as a table named "Obras".
                Dim be = CompObra.ConsultarObrasEmpresasContratosPorUsuario(request.login_usuario, 0)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(be.DefaultView, "Obras"))
            End Using
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ChecarListaPermissaoMob")>
    Public Function ChecarListaPermissaoMob(request As Models.Seguranca.ChecarListaPermissaoMobRequest) As IHttpActionResult
        Try
            ' Each item gets its own DTO. A new instance is made after each Add, so list entries
            ' do not share one object.
            Dim permissao As New Talledex.UAU.Comp.IntegracaoMobileAPI.Validator.DTOs.PermissaoUsuarioDTO
            Dim listaPermissao As New List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.Validator.DTOs.PermissaoUsuarioDTO)

            For Each Item In request.permissoes

                permissao.Usuario = request.usuario
                permissao.Programa = Item.programa
                permissao.TipoPermissao = Item.permissao_solicitada
                ' Every item uses the same user, empresa and obra from the request. Only the
                ' program and the requested permission vary per item.
                permissao.TemPermissao = PossuiPermissaoPrograma(Item.programa, Item.permissao_solicitada, request.empresa, request.obra, request.usuario)

                listaPermissao.Add(permissao)

                permissao = New Talledex.UAU.Comp.IntegracaoMobileAPI.Validator.DTOs.PermissaoUsuarioDTO


            Next

            ' An empty permissoes list returns an empty list. An exception on any item discards
            ' all results and returns ServerError.
            Return Ok(listaPermissao)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


End Class

End Namespace
