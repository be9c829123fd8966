''' <summary>
''' Exposed to COM with a dual interface. The connection, role password and logger are held in
''' shared state, so every Session instance sees the same values.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class Session

    Private sqlent As DAL.SqlClientEntity = New DAL.SqlClientEntity
    ''' <summary>
    ''' Only ModificarStatus sets this to True. That lets the DefaultConnection setter replace an
    ''' existing connection.
    ''' </summary>
    Private Shared IsDebug As Boolean = False

    ReadOnly Property DefaultConnectionString() As String
        Get
            Return DAL.BusinessEntity.DefaultConnectionStringConfig
        End Get
    End Property

    WriteOnly Property SenhaRoleUAU() As String
        Set(ByVal value As String)
            ' Passed straight to the shared DAL. Callers cannot read it back through this
            ' property.
            DAL.UAUADODBUtil.SenhaRoleUAU = value
        End Set
    End Property
    Property DefaultConnection() As UAUADODB.Connection
        Get
            Return DAL.UAUADODBUtil.Cnuau
        End Get
        Set(ByVal value As UAUADODB.Connection)
            ' The assignment applies only when no connection is registered yet, or in debug mode.
            ' Otherwise later assignments are ignored and the first connection stays in use.
            If DAL.UAUADODBUtil.IsCnUauNothing OrElse IsDebug = True Then
                DAL.UAUADODBUtil.Cnuau = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Função Criada para verificar e retornar a seguinte descrição 
    ''' </summary>
    ''' <returns>devolve a versão do UAUCOMP o qual esta sendo utilizado </returns>
    ''' <remarks>
    ''' METODO ADIOCIONADO 
    ''' </remarks>
    Function Versao() As String
        Dim versionInfo As System.Diagnostics.FileVersionInfo

        ' Reads the file version of the running assembly's file, not its assembly version.
        versionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)

        Return "4 - Versão UAUCOMP VERSÃO = " & versionInfo.FileVersion
    End Function

    Function Versao(ByVal STR As String) As String
        ' The caller's text is appended after " : " at the end of the version text.
        Return Versao() + " : " + STR
    End Function

#Region "Metodos Criados Para controle centralizado dos dados da sessão para Sistemas Utilizarem através do UAUHelper"

    ''' <summary>
    ''' Função Criada para verificar e retornar o usuário utilizado
    ''' </summary>
    ''' <returns>devolve o usuário logado</returns>
    ''' <remarks>
    ''' METODO ADIOCIONADO 
    ''' </remarks>
    ReadOnly Property UsrLogin() As String
        Get
            Return UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
        End Get
    End Property

    ''' <summary>
    ''' Função Criada para verificar se o mesmo possui contexto de sistema registrado
    ''' </summary>
    ''' <returns>Retornando True caso o mesmo já tenha registro do contexto do sistema. caso contrario, o contexto do sistema ainda não esta registrado</returns>
    ''' <remarks>
    ''' METODO ADIOCIONADO 
    ''' </remarks>
    Function ExisteRegistroSessaoUsuario() As Boolean
        Return UAU.Helpers.Sistema.UAUInfra.UAUSessionRegisterValid()
    End Function

    ''' <summary>
    ''' Função Criada para realizar o registro do contexto da sessão do usuario
    ''' </summary>
    ''' <param name="usuario">Usuario logado</param>
    ''' <param name="sistema">Sistema de contexto da sessão do usuário</param>
    ''' <param name="empresaAtiva">Empresa ativa referente ao usuário logado</param>
    ''' <remarks>
    ''' METODO ADIOCIONADO 
    ''' </remarks>
    Sub ConfigurarContextoSistema(ByVal usuario As String,
                                  ByVal sistema As String,
                                  ByVal empresaAtiva As Integer)

        ' Configuration is read first, so a failure here propagates before any session is
        ' registered.
        Dim configGerais = CarregarConfiguracao()

        ' The arguments are positional. The tuple items must stay in the order
        ' CarregarConfiguracao builds them: Talledex company code, software-house company code,
        ' then the test database flag.
        Helpers.Sistema.UAUInfra.UAUSessionUserRegister(Of Helpers.Sistema.ISessionUser)(
            Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Helpers.Sistema.ISessionUser)(sistema, usuario, empresaAtiva, configGerais.Item1, configGerais.Item2, configGerais.Item3)
        )
    End Sub

#Region "Funções para Gerar arquivo log através do SQL na pasta do UAU"

    ''' <summary>
    ''' Função que retornar se o mesmo deve ou não gerar LOG
    ''' </summary>
    Property GerarLogUau As Boolean
        Get
            ' With no logger registered this reports False instead of throwing.
            If Helpers.Sistema.UAUInfra.UAULogger IsNot Nothing Then
                Return Helpers.Sistema.UAUInfra.UAULogger.GerarLogUauEmArquivo
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' The first assignment registers a logger, so GerarLogUau can be set before anything
            ' else registers one. Later assignments reuse the existing logger.
            If Not Helpers.Sistema.UAUInfra.IsUAULoggerRegisterValid() Then
                Helpers.Sistema.UAUInfra.UAULoggerRegister(Of Helpers.Sistema.IUAULogger)(Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Helpers.Sistema.IUAULogger)())
            End If

            ' Checked again because registration may still leave no logger available.
            If Helpers.Sistema.UAUInfra.UAULogger IsNot Nothing Then
                Helpers.Sistema.UAUInfra.UAULogger.GerarLogUauEmArquivo = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Returns (Talledex company code, software-house company code, test database flag). Both codes
    ''' are read with "-1" passed as the default value.
    ''' </summary>
    Private Function CarregarConfiguracao() As Tuple(Of String, String, Boolean)
        Try
            Dim chaveGeralBase = "ConfGeral"
            Dim chaveCodigoEmpresaSoftwhouse = "WEmpresa"
            Dim chaveCodigoEmpresaTalledex = "WCodigoEmpresaTalledex"

            Dim configuracoes As New GerConfiguracoesUAU
            Dim codigoEmpresaTalledexGeral = configuracoes.ConsultarConfigGerais(chaveGeralBase, chaveCodigoEmpresaTalledex, "-1")
            Dim codigoEmpresaSoftwhouse = configuracoes.ConsultarConfigGerais(chaveGeralBase, chaveCodigoEmpresaSoftwhouse, "-1")

            Dim banco As New GerRegistro
            Dim bancoTeste = banco.VerificarTipoBancoTeste()

            Return New Tuple(Of String, String, Boolean)(codigoEmpresaTalledexGeral, codigoEmpresaSoftwhouse, bancoTeste)
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Função Criada para realizar o fechamento da conexão do banco de dados
    ''' </summary>
    ''' <remarks>
    ''' METODO ADIOCIONADO 
    ''' </remarks>
    <System.Runtime.InteropServices.ComVisible(True)> _
    Sub FecharBancosDeDados()
        ' Closes the shared connection, which affects every user of the DAL, not just this
        ' instance.
        DAL.UAUADODBUtil.FecharConexaoBancoDeDados()
    End Sub

#End Region

    ''' <summary>
    ''' Calls to this method run only in builds where DEBUG is defined, so IsDebug stays False in
    ''' other builds.
    ''' </summary>
    <Diagnostics.Conditional("DEBUG")>
    Private Shared Sub ModificarStatus()
        IsDebug = True
    End Sub

End Class
