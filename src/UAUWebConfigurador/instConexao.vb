' Runs as an installer step that points an installed web application at its database. Install
' takes three values from the installer context: the UauBD.ini folder, the install directory and
' the logo path. It reads connection fields from UauBD.ini through GerArquivosIni, fills defaults,
' and rewrites the matching appSettings entries in that directory's web.config. Each step is
' traced to Instalacao_PortalUAU.log in the install directory, with passwords masked. A missing
' input, a missing file or a failed save raises InstallException, which the installer framework
' treats as a failed install.
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.IO
Imports System.Xml
Imports Talledex.UAU.Utils
Imports System.Text

''' <summary>
''' RunInstaller(True) lets installer tools such as InstallUtil or setup custom actions find and run
''' this class.
''' </summary>
<RunInstaller(True)>
Public Class instConexao
    Inherits System.Configuration.Install.Installer

    ''' <summary>
    ''' Holds the designer-created components, which are released in Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Installer overrides Dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are freed only on an explicit dispose (disposing True), and the base Dispose
        ' always runs afterwards.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer. 
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub


    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)
        ' The base Install runs first, so any nested installers run before web.config is changed.
        MyBase.Install(stateSaver)


        ' UAUBDINI names the folder that holds UauBD.ini, not the file itself. It is checked
        ' before the log is opened, so an empty value fails without creating a log file.
        Dim DirUAUBD As String = Context.Parameters("UAUBDINI").Trim

        If DirUAUBD.Equals(String.Empty) Then
            Throw New InstallException("O caminho onde está o arquivo UAUBD.ini deve ser informado!")
        End If

        Dim DirInstalacao As String = Context.Parameters("DIRETORIO").Trim
        ' The log goes in the install directory, and a StreamWriter built from a bare path
        ' overwrites any earlier log there.
        Dim strLogNomeArquivo As String = Path.Combine(DirInstalacao, "Instalacao_PortalUAU.log")
        Dim CaminhoLogo As String = Context.Parameters("CAMINHOLOGO").Trim
        Dim swLiberaFuncao As New StreamWriter(strLogNomeArquivo)

        Try
            ' AutoFlush pushes each line to disk at once, so the log still shows how far the
            ' install got when an exception aborts it.
            swLiberaFuncao.AutoFlush = True
            swLiberaFuncao.WriteLine("")
            swLiberaFuncao.WriteLine("Configurador de banco de dados do Uau Web!")
            swLiberaFuncao.WriteLine(Now & " - Tentando ler aquivo UauBD.ini...")
            swLiberaFuncao.WriteLine(Now & " - Caminho para o UauBD.ini: " & DirUAUBD)

            ' Existence is tested on the folder plus the file name, while each key read below is
            ' given only the folder.
            If File.Exists(Path.Combine(DirUAUBD, "UauBD.ini")) = False Then
                swLiberaFuncao.WriteLine(Now & " - ERRO - Arquivo UauBD.ini não encontrado no caminho especificado.")
                swLiberaFuncao.WriteLine(Now & " - Caminho especificado: " & DirUAUBD)
                swLiberaFuncao.WriteLine(Now & " - FIM - Acesso ao banco de dados não configurado.")
                Throw New InstallException("O Arquivo UauBD.ini não pode ser encontrado no caminho especificado.")
            End If

            Dim objLer As New GerArquivosIni

            ' Each key is read separately from the same folder, and an empty string counts as not
            ' set in the checks below.
            Dim strServidor As String = objLer.LerChaveUAUBDINi(DirUAUBD, GerArquivosIni.UAUBDChave.DataSource)
            Dim strBanco As String = objLer.LerChaveUAUBDINi(DirUAUBD, GerArquivosIni.UAUBDChave.Catalog)
            Dim strUsuario As String
            Dim strProvider As String = objLer.LerChaveUAUBDINi(DirUAUBD, GerArquivosIni.UAUBDChave.Provider)
            Dim strSenha As String = objLer.LerChaveUAUBDINi(DirUAUBD, GerArquivosIni.UAUBDChave.Si)
            Dim strroleSenha As String = objLer.LerChaveUAUBDINi(DirUAUBD, GerArquivosIni.UAUBDChave.Role)
            strUsuario = objLer.LerChaveUAUBDINi(DirUAUBD, GerArquivosIni.UAUBDChave.Usuario)

            ' Only the user value is trimmed before its empty test. A user of "  " gets the
            ' default, but a password of " " is kept as a single space.
            If (strUsuario.Trim.Equals(String.Empty)) Then strUsuario = "usruau"
            If (strSenha.Equals(String.Empty)) Then strSenha = "123"
            If (strProvider.Equals(String.Empty)) Then strProvider = "SqlOleDb"

            Dim strConexao As String
            ' Builds a log summary of the read values in which both passwords always appear as
            ' asterisks, whatever they hold.
            Dim sb As New StringBuilder
            sb.AppendLine("SERVIDOR = " & strServidor)
            sb.AppendLine("BANCO = " & strBanco)
            sb.AppendLine("USUARIO = " & strUsuario)
            sb.AppendLine("PROVIDER = " & strProvider)
            sb.AppendLine("SENHA = ********")
            sb.AppendLine("SENHA ROLE = ********")

            ' Only server and catalog are required here, because user, password and provider
            ' already have defaults and the role password may stay empty.
            If strServidor.Equals(String.Empty) OrElse strBanco.Equals(String.Empty) Then
                swLiberaFuncao.WriteLine(Now & " - Algum(s) dos campos obrigatórios estavam vazios no arquivo UauBD.ini! Valores:")
                swLiberaFuncao.WriteLine(sb.ToString)
                swLiberaFuncao.WriteLine(Now & " - ERRO - Solicitando novamente os dados para o usuário!")
                swLiberaFuncao.WriteLine(Now & " - FIM.")
                Throw New InstallException("Os campos Servidor, Banco e Usuário não podem ser vazios.")
            End If

            swLiberaFuncao.WriteLine(Now & " - Campos de conexão estão preenchidos! Valores:")
            swLiberaFuncao.WriteLine(sb.ToString)
            swLiberaFuncao.WriteLine(Now & " - Continuando instalação!")
            swLiberaFuncao.WriteLine(Now & " - Montando string de conexao com o banco de dados!")

            ' Example: server SRV and catalog DB produce "data source=SRV;initial catalog=DB;user
            ' id=...", followed by the password, the provider and the fixed services option.
            strConexao = "data source=" & strServidor & ";initial catalog=" & strBanco & ";user id=" & strUsuario & ";Password=" & strSenha & ";Provider=" & strProvider & ";OLE DB Services = -2"
            ' The log copy is the same string with the password masked, so any change to the
            ' format above must be repeated here.
            Dim strConexaoLog As String = "data source=" & strServidor & ";initial catalog=" & strBanco & ";user id=" & strUsuario & ";Password=********;Provider=" & strProvider & ";OLE DB Services = -2"

            swLiberaFuncao.WriteLine(Now & " - String montada: ")
            swLiberaFuncao.WriteLine(Now & " - " & strConexaoLog)
            swLiberaFuncao.WriteLine(Now & " - Iniciando a edição do arquivo web.config.")
            'Se chegou até aqui, agora pode arrumar a string comentada na chave UAUConnection

            Dim fiWebConfig As New FileInfo(Path.Combine(DirInstalacao, "web.config"))

            swLiberaFuncao.WriteLine(Now & " - Caminho do arquivo: " & fiWebConfig.FullName)

            ' A missing web.config aborts the install before anything has been written.
            If fiWebConfig.Exists = False Then
                swLiberaFuncao.WriteLine(Now & " - ERRO - Não foi possível encontrar o arquivo web.config.")
                swLiberaFuncao.WriteLine(Now & " - FIM - Voltando Instalação.")
                Throw New InstallException("Não foi possível encontrar o arquivo web.config. Caminho: " & fiWebConfig.FullName)
            Else
                swLiberaFuncao.WriteLine(Now & " - Arquivo encontrado!")
                swLiberaFuncao.WriteLine(Now & " - Tentando ler!")

                Dim xmlConfig As New XmlDocument
                ' Malformed XML makes Load throw its own exception, which passes through the
                ' Finally block without being wrapped.
                xmlConfig.Load(fiWebConfig.FullName)

                swLiberaFuncao.WriteLine(Now & " - Arquivo carregado, montando nodes!")

                ' Each indexer returns the first child element with that name, so both elements
                ' must exist. The loop also visits comment nodes, which is why only "add" elements
                ' are handled.
                For Each node As XmlNode In xmlConfig("configuration")("appSettings")
                    If node.Name = "add" Then
                        ' Keys match exactly and case-sensitively. Unknown keys are left
                        ' untouched, keys missing from web.config are not added, and a repeated
                        ' key is overwritten at each occurrence.
                        Select Case node.Attributes.GetNamedItem("key").Value
                            Case "UAUConnection"
                                swLiberaFuncao.WriteLine(Now & " - Node com a configuracao de conexao UAU! encontrado! Tentando gravar.")
                                node.Attributes.GetNamedItem("value").Value = strConexao
                                swLiberaFuncao.WriteLine(Now & " - Alteração concluída! Novo valor do node UAUConnection: " & strConexaoLog)
                            Case "UauBDPath"
                                swLiberaFuncao.WriteLine(Now & " - Node com o caminho do arquivo do UauBD.ini encontrado! Tentando gravar.")
                                node.Attributes.GetNamedItem("value").Value = DirUAUBD
                                swLiberaFuncao.WriteLine(Now & " - Alteração concluída! Novo valor do node UauBDPath: " & DirUAUBD)
                            Case "UauRolePass"
                                swLiberaFuncao.WriteLine(Now & " - Node com a senha da role uau encontrado! Tentando gravar.")
                                node.Attributes.GetNamedItem("value").Value = strroleSenha
                                swLiberaFuncao.WriteLine(Now & " - Alteração concluída! Novo valor do node UauRolePass: ********")
                            Case "connStringUtilizar"
                                swLiberaFuncao.WriteLine(Now & " - Node o flag de conexão econtrado! Tentando gravar.")
                                ' This flag is set to "0" on every install, whatever value it had
                                ' before.
                                node.Attributes.GetNamedItem("value").Value = "0"
                                swLiberaFuncao.WriteLine(Now & " - Alteração concluída! Novo valor do node UauRolePass: 0")
                            Case "CaminhoPastaLogotipos"
                                swLiberaFuncao.WriteLine(Now & " - Node com o caminho do logo encontrado! Tentando gravar.")
                                ' The logo path is written as given, even when the parameter is
                                ' empty.
                                node.Attributes.GetNamedItem("value").Value = CaminhoLogo
                                swLiberaFuncao.WriteLine(Now & " - Alteração concluída! Novo valor do node CaminhoPastaLogotipos: " & CaminhoLogo)
                        End Select
                    End If
                Next

                swLiberaFuncao.WriteLine(Now & " - Tentando salvar o arquivo.")

                Try
                    ' A save failure becomes an InstallException without the original exception
                    ' attached, so only the log line records where the failure happened.
                    xmlConfig.Save(fiWebConfig.FullName)
                Catch iex As Exception
                    swLiberaFuncao.WriteLine(Now & " - Erro ao gravar o arquivo web.config.")
                    Throw New InstallException("Erro ao gravar no arquivo web.config")
                End Try

                swLiberaFuncao.WriteLine(Now & " - Arquivo atualizado com sucesso!")
            End If
        Finally
            ' The closing lines and Close run on success and on failure alike, so the log always
            ' ends with them and the file handle is released.
            swLiberaFuncao.WriteLine(Now & " - Configuração de banco de dados concluída!")
            swLiberaFuncao.WriteLine("Fim do configurador de banco de dados do UAU Web!")
            swLiberaFuncao.Close()
        End Try
    End Sub

End Class
