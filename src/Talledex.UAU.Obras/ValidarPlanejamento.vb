' Acts as a single entry point for planning validations, keeping a planning object and the
' logged-in user name and forwarding each check to one of three helper objects. Every public
' method returns the helper's string result unchanged and rethrows any exception. The user name is
' read from the stored state at call time, so it must be set first, through the constructor,
' carregarPlanejamentoAlterado or UsuarioLogado. Methods that take a planning object as an
' argument check that object, not the stored one.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Public Class ValidarPlanejamento
    ''' <summary>
    ''' The three helpers are created along with each instance, so every call on one instance goes
    ''' to the same helper objects.
    ''' </summary>
    Private validacoesServicos As New ValidacoesServico
    Private validacoesInsumos As New ValidacoesInsumo
    Private validacoesGerais As New ValidacoesPlanejamento
    Private planejamento As Talledex.UAU.Comp.Planejamento
    Private _usuario As String

    Public Sub New(_planejamento As UAU.Comp.Planejamento, _usuarioLogado As String)
        carregarPlanejamentoAlterado(_planejamento, _usuarioLogado)
    End Sub
    ''' <summary>
    ''' Leaves the user and the planning unset. Set them before any user-dependent check, or that
    ''' check receives Nothing as the user name.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Property UsuarioLogado As String
        Get
            Return _usuario
        End Get
        Set(ByVal value As String)
            _usuario = value
        End Set
    End Property

    ''' <summary>
    ''' Assigns the user through the property rather than the field, so any logic later added to the
    ''' setter also runs here.
    ''' </summary>
    Public Sub carregarPlanejamentoAlterado(_planejamento As UAU.Comp.Planejamento, _usuarioLogado As String)
        Try
            planejamento = _planejamento
            UsuarioLogado = _usuarioLogado
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' ComVisible(False) keeps this method out of COM clients' view, because generic List(Of T)
    ''' parameters cannot be exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ValidarAlteracaoPlan(lista As List(Of UAU.Comp.Planejamento)) As String

        Try
            ' The stored user name is passed along with the list, so the result depends on
            ' whichever user was last set on this instance.
            Return validacoesGerais.ValidarAlteracaoPlan(lista, UsuarioLogado)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ValidarServicos(lista As List(Of UAU.Comp.Planejamento)) As String

        Try
            Return validacoesServicos.ValidarServicos(lista, UsuarioLogado)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ValidarInsumos(lista As List(Of UAU.Comp.Planejamento)) As String

        Try
            Return validacoesInsumos.ValidarInsumos(lista, UsuarioLogado)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ValidarPermissao(permissao As UAU.Comp.EnumPermissaoUAU, programa As String) As String
        Try
            Return validacoesGerais.ValidarPermissao(permissao, programa, UsuarioLogado)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes no arguments, so the outcome rests entirely on the stored user name.
    ''' </summary>
    Public Function ValidarPermissoesInclusaoInsumoPlanejamento() As String
        Try
            'Verifica permissão
            Return validacoesInsumos.ValidarPermissoesInclusaoInsumoPlanejamento(UsuarioLogado)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The parameter shares its name with the field and shadows it, so this method and the ones
    ''' below check the passed object.
    ''' </summary>
    Public Function VerificarEstruturaServicoPlan(planejamento As Comp.Planejamento) As String
        Try
            Return validacoesServicos.VerificarEstruturaServicoPlan(planejamento)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function VerificarTotalPlanejadoServico(planejamento As Comp.Planejamento) As String
        Try
            Return validacoesServicos.VerificarTotalPlanejadoServico(planejamento)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function VerificarQtdeAcompServicoMes(planejamento As Comp.Planejamento) As String
        Try
            Return validacoesServicos.VerificarQtdeAcompServicoMes(planejamento)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ValidarInsumoFolhaAprovado(planejamento As Comp.Planejamento) As String
        Try
            Return validacoesInsumos.ValidarInsumoFolhaAprovado(planejamento)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ExisteApontamentoServico(planejamento As Comp.Planejamento) As String
        Try
            Return validacoesServicos.ExisteApontamentoServico(planejamento)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ExisteMesPeriodoServico(planejamento As Comp.Planejamento) As String
        Try
            ' The second argument is always True here, so callers of this wrapper cannot choose
            ' another value.
            Return validacoesServicos.ExisteMesPeriodoServico(planejamento, True)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ValidarPermissaoAlteracaoServicoPlanejamento() As String
        Try
            Return validacoesServicos.ValidarPermissaoAlteracaoServicoPlanejamento(UsuarioLogado)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ValidarJustificativaSolicAprovPl(justificativa As String) As String
        Try
            ' Only the justification text is passed; no user is involved in this check.
            Return validacoesGerais.ValidarJustificativaSolicAprovPl(justificativa)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
