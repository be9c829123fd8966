' Checks that a login is not already held by a different person and stores pending web-user
' registrations, as a COM-visible class. ValidaLoginAcessoUauWeb runs two lookups for the same
' login under another person code, one over people and one over pending web users, and turns any
' clash into a failed ResultadoExecucao. GravarUsuarioPendenteUauWeb looks the registration up by
' login and person code, encrypts the password, and then inserts or updates. Every method rethrows
' any exception unchanged, and disposal holds no cleanup.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerUsuarioUAUWeb
    Implements IDisposable
    Private disposedValue As Boolean = False        ' Para detectar chamadas redundantes

#Region "Tipos e Enums"

    ''' <summary>
    ''' Picks only the wording of clash messages in ValidaLoginAcessoUauWeb: UAU gets the other
    ''' person's code, while UAU_WEB and API get generic text.
    ''' </summary>
    Public Enum EnumLocalChamada
        UAU
        UAU_WEB
        API
    End Enum

#End Region


#Region "Metodos"
    ''' <summary>
    ''' Starts from success and flips to failure on a clash. When login or codCliente is null or
    ''' empty, no query runs and the result stays successful with no message set.
    ''' </summary>
    Public Function ValidaLoginAcessoUauWeb(ByVal login As String, ByVal codCliente As String, ByVal localChamada As EnumLocalChamada) As ResultadoExecucao

        Dim rex As New ResultadoExecucao
        Dim pessoas As New Pessoas
        Dim usuarioPendente As New UsuarioPendenteUauWeb

        rex.Sucesso = True

        Try

            If (Not String.IsNullOrEmpty(login)) AndAlso (Not String.IsNullOrEmpty(codCliente)) Then

                'Se o Login está uso por outra pessoa, não pode usala, tem que ter uma unicidade
                pessoas = ConsultarPessoasPorLoginUtilizadoPorOutraPessoa(login, codCliente)

                If (pessoas.RowCount) > 0 Then

                    ' UAU callers get the clashing person's code in the message, while UAU_WEB
                    ' and API callers get a generic text that does not show another customer's code.
                    Select Case localChamada

                        Case EnumLocalChamada.UAU
                            rex.Mensagem = "Login utilizado pelo cliente: " & pessoas.GetInfoData.Cod_pes & " - " & login
                            rex.Sucesso = False

                        Case EnumLocalChamada.UAU_WEB, EnumLocalChamada.API
                            rex.Mensagem = "O Login informado está sendo utilizado por outra pessoa"
                            rex.Sucesso = False

                    End Select

                End If

                'Se o Login está uso por outra pessoa, não pode usala, tem que ter uma unicidade
                usuarioPendente = ConsultarUsuarioPendenteUauWebPorLoginUtilizadoPorOutraPessoa(login, codCliente)

                ' This check runs even after the people check has failed. If both clash, this
                ' message overwrites the earlier one, and Sucesso stays False either way.
                If (usuarioPendente.RowCount) > 0 Then

                    Select Case localChamada

                        Case EnumLocalChamada.UAU
                            rex.Mensagem = "Login utilizado pelo cliente: " & usuarioPendente.GetInfoData.CodPes_upweb & " - " & login
                            rex.Sucesso = False

                        Case EnumLocalChamada.UAU_WEB, EnumLocalChamada.API
                            rex.Mensagem = "O Login informado está sendo utilizado por outra pessoa"
                            rex.Sucesso = False

                    End Select

                End If

            End If

            Return rex

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub GravarUsuarioPendenteUauWeb(ByVal info As UsuarioPendenteUauWebInfo)

        Dim repositorio As New UsuarioPendenteUauWeb

        Try

            Dim usuarioPendente As UsuarioPendenteUauWeb
            ' The lookup uses the plain-text login and person code, before the password is
            ' touched.
            usuarioPendente = ConsultarUsuarioPendenteUauWebPorChave(info.Login_upweb, info.CodPes_upweb)

            ' The password is encrypted before the insert-or-update choice, so both paths write
            ' the encrypted form back through the same info object the caller passed in.
            info.Senha_upweb = UAU.Utils.Criptografia.CriptografaPortalUAU(info.Senha_upweb)

            ' A RowCount of zero or less means no row exists for this login and person pair, so a
            ' new one is inserted.
            If (usuarioPendente.RowCount <= 0) Then
                InserirUsuarioPendenteUauWeb(info)
            Else
                AlterarUsuarioPendenteUauWeb(info)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Takes the person code first and the login second, the reverse of
    ''' ConsultarUsuarioPendenteUauWebPorChave.
    ''' </summary>
    Public Sub ExcluirUsuarioPendenteUauWebPorChave(ByVal codPessoa As String, ByVal login As String)
        Dim repositorio As New UsuarioPendenteUauWeb
        Try
            repositorio.Delete(codPessoa, login)
        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Matches rows whose person code and login both equal the arguments. An empty result is
    ''' returned as a repository with RowCount 0 rather than as Nothing.
    ''' </summary>
    Public Function ConsultarUsuarioPendenteUauWebPorChave(ByVal login As String, ByVal codPessoa As String) As UsuarioPendenteUauWeb
        Dim repositorio As New UsuarioPendenteUauWeb
        Try

            With repositorio

                .Where.CodPes_upweb.Operator = WhereParameter.Operand.Igual
                .Where.CodPes_upweb.Value = codPessoa

                .Where.Login_upweb.Operator = WhereParameter.Operand.Igual
                .Where.Login_upweb.Value = login

                .Query.Load("AND")

            End With

            Return repositorio

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates the first row loaded for the pair. Login and password are replaced only when the
    ''' incoming value is not Nothing, but the request date is always overwritten. If no row is
    ''' found, nothing is written and no error is raised.
    ''' </summary>
    Private Sub AlterarUsuarioPendenteUauWeb(ByVal info As UsuarioPendenteUauWebInfo)

        Dim repositorio As New UsuarioPendenteUauWeb

        Try
            'pegar registro

            With repositorio

                .Where.CodPes_upweb.Value = info.CodPes_upweb
                .Where.Login_upweb.Value = info.Login_upweb

                .Query.Load("AND")

            End With

            If (repositorio.RowCount > 0) Then

                Dim infoRepositorio As UsuarioPendenteUauWebInfo = repositorio.GetInfoData

                If (info.Login_upweb IsNot Nothing) Then
                    infoRepositorio.Login_upweb = info.Login_upweb
                End If

                If (info.Senha_upweb IsNot Nothing) Then
                    infoRepositorio.Senha_upweb = info.Senha_upweb
                End If

                infoRepositorio.DataSolicCad_upweb = info.DataSolicCad_upweb

                repositorio.Alter(infoRepositorio)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Finds people with the same login but a different code. For example, with login "ana" and
    ''' code "10", a row for code 10 with login "ana" is skipped, while a row for code 12 with login
    ''' "ana" is returned.
    ''' </summary>
    Private Function ConsultarPessoasPorLoginUtilizadoPorOutraPessoa(ByVal login As String, ByVal codPessoa As String) As Pessoas
        Dim rex As New ResultadoExecucao
        Dim pessoas As New Pessoas

        rex.Sucesso = True

        Try
            With pessoas
                .Where.Cod_pes.Operator = WhereParameter.Operand.Diferente
                .Where.Cod_pes.Value = codPessoa
                .Where.Login_pes.Operator = WhereParameter.Operand.Igual
                .Where.Login_pes.Value = login
                .Query.Load("AND")
            End With

            Return pessoas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same rule as the people lookup, applied to pending web-user rows, so a login reserved by a
    ''' pending registration of someone else also counts as taken.
    ''' </summary>
    Private Function ConsultarUsuarioPendenteUauWebPorLoginUtilizadoPorOutraPessoa(ByVal login As String, ByVal codPessoa As String) As UsuarioPendenteUauWeb
        Dim rex As New ResultadoExecucao
        Dim repositorio As New UsuarioPendenteUauWeb

        rex.Sucesso = True

        Try
            With repositorio
                .Where.CodPes_upweb.Operator = WhereParameter.Operand.Diferente
                .Where.CodPes_upweb.Value = codPessoa
                .Where.Login_upweb.Operator = WhereParameter.Operand.Igual
                .Where.Login_upweb.Value = login
                .Query.Load("AND")
            End With

            Return repositorio

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reached only after GravarUsuarioPendenteUauWeb found no row for the pair, so the insert does
    ''' not duplicate an existing login and person key.
    ''' </summary>
    Private Sub InserirUsuarioPendenteUauWeb(ByVal info As UsuarioPendenteUauWebInfo)

        Dim repositorio As New UsuarioPendenteUauWeb

        Try
            repositorio.Insert(info)
            repositorio.Save(False)
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region " IDisposable Support "

    ' Este código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código.  Coloque o código que faz a limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not (disposedValue) Then
            If (disposing) Then
                ' Coloque aqui o código de limpeza.
            End If

            ' Compartilhado o campo não gerenciável.
        End If
        ' Set after the first call, so any later Dispose call skips the block.
        Me.disposedValue = True
    End Sub

#End Region

End Class
