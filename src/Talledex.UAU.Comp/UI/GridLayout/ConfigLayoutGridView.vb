' Stores grid layout files on disk for the logged-in user and reads that user's flag for loading
' layouts automatically. The files live in a Layouts folder created beside the database path that
' UAUADODBUtil resolves. Every file path is rebuilt from the current security context on each
' call. Save, load and delete for one name therefore reach the same file only while the same user
' is logged in. Access-denied errors are rewrapped with the folder path in the message.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema
Imports System.IO

Namespace UI.GridLayout
    Public Class ConfigLayoutGridView
        Private Const Extensao As String = "lytx"
        Private Const NomeConfiguracaoCarregamento As String = "WLayTelaLayoutColunas"

        Private ReadOnly Property GetPathLocationUAUBD As String
            Get
                ' Only the directory part of the resolved database path is kept; the layouts
                ' folder is placed next to it.
                Dim path As FileInfo = New FileInfo(UAUADODBUtil.BuscaCaminhoUAUBD(UAUADODBUtil.connStringUtilizar.UAUAPI))
                Return path.DirectoryName
            End Get
        End Property

        Private ReadOnly Property GetPathLocationLayouts As String
            Get
                Dim pathLayouts = Path.Combine(GetPathLocationUAUBD, "Layouts")
                ' The folder is created on first access, so saving works without any setup step.
                If Not Directory.Exists(pathLayouts) Then
                    Directory.CreateDirectory(pathLayouts)
                End If
                Return pathLayouts
            End Get
        End Property

        Private ReadOnly Property GetPathFullUsuario As String
            Get
                If (UAUInfra.ContextoSeguranca.UsuarioUAU Is Nothing OrElse String.IsNullOrEmpty(UAUInfra.ContextoSeguranca.UsuarioUAU)) Then
                    Throw New Exception("Não foi informado o usuário logado na sessão do componente UAUComp, usuário inválido.")
                End If
                ' The user name ends up as a file name prefix, not a subfolder: user ADMIN and
                ' name Grid1 give Layouts\ADMIN_Grid1.lytx once RetornaPathCompletoArquivo appends
                ' the suffix.
                Return Path.Combine(GetPathLocationLayouts, UAUInfra.ContextoSeguranca.UsuarioUAU)
            End Get
        End Property

        Public Function RetornaPathCompletoArquivo(nome As String) As String
            Return String.Format("{0}_{1}.{2}", GetPathFullUsuario, nome, Extensao)
        End Function

        Public Sub SalvarLayout(arquivo As MemoryStream, nome As String)
            Try
                Dim rota = RetornaPathCompletoArquivo(nome)
                ' OpenOrCreate does not truncate an existing file, so without this delete a
                ' shorter layout would keep trailing bytes of the old one.
                If File.Exists(rota) Then
                    File.Delete(rota)
                End If

                ' The caller's stream may sit at its end after being written; rewinding makes
                ' CopyTo copy all of it.
                arquivo.Seek(0, SeekOrigin.Begin)
                Using fs As FileStream = New FileStream(rota, FileMode.OpenOrCreate)
                    arquivo.CopyTo(fs)
                    fs.Flush()
                    fs.Close()
                End Using
            Catch ex As UnauthorizedAccessException
                Throw New Exception($"O usuário não tem permissão na pasta {GetPathLocationLayouts}. Mensagem: {ex.Message}", ex)
            End Try
        End Sub

        Public Function BuscarLayout(nome As String) As MemoryStream
            Try
                Dim rotaArquivo = RetornaPathCompletoArquivo(nome)
                Dim arquivo As New MemoryStream
                ' FileMode.Open throws when no file exists for this name, and only access errors
                ' are wrapped by the handler below.
                Using fs As New FileStream(rotaArquivo, FileMode.Open, FileAccess.Read)
                    fs.CopyTo(arquivo)
                    fs.Close()
                End Using
                ' Rewound so the caller can read the layout from its start.
                arquivo.Seek(0, SeekOrigin.Begin)
                Return arquivo
            Catch ex As UnauthorizedAccessException
                Throw New Exception($"O usuário não tem permissão na pasta {GetPathLocationLayouts}. Mensagem: {ex.Message}", ex)
            End Try
        End Function

        Public Sub ExcluirLayout(nome As String)
            Try
                Dim rota = RetornaPathCompletoArquivo(nome)
                ' Deleting a layout that was never saved does nothing.
                If File.Exists(rota) Then
                    File.Delete(rota)
                End If

            Catch ex As UnauthorizedAccessException
                Throw New Exception($"O usuário não tem permissão na pasta {GetPathLocationLayouts}. Mensagem: {ex.Message}", ex)
            End Try
        End Sub

        Public Function CarregarAutomaticamente() As Boolean

            If (UAUInfra.ContextoSeguranca.UsuarioUAU Is Nothing OrElse String.IsNullOrEmpty(UAUInfra.ContextoSeguranca.UsuarioUAU)) Then
                Throw New Exception("Não foi informado o usuário logado na sessão do componente UAUComp, usuário inválido.")
            End If
            Dim config As New ConfigUsuarios
            config.Where.Configuracao_cfg.Value = NomeConfiguracaoCarregamento
            config.Where.Usuario_cfg.Value = UAUInfra.ContextoSeguranca.UsuarioUAU
            config.Query.Load("AND")

            ' No stored row or a value of "0" means no automatic loading; only the exact trimmed
            ' value "1" returns True, and any other value returns False.
            If config.DefaultView.EOF OrElse config.Valor_cfg.Trim = "0" Then
                Return False
            End If
            Return config.Valor_cfg.Trim = "1"
        End Function
    End Class
End Namespace
