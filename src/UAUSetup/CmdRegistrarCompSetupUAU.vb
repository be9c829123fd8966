''' <summary>
''' Runs the setup package first. Components are registered only if the setup is then installed at
''' the required version.
''' </summary>
Public Class CmdRegistrarCompSetupUAU
    Inherits CmdExecutor

    Private flagGerarTLB As Boolean
    Private flagPathInformado As Boolean


    Public Sub New(ByVal PArametros As String)
        MyBase.New(PArametros)
        ' Case-insensitive substring test: with parameters such as "REGCOMPSETUPSP /tlb", ToUpper
        ' yields "/TLB" and the flag becomes True wherever the switch appears.
        If (PArametros.ToUpper.IndexOf("/TLB") >= 0) Then
            FlagTLB = True
        Else
            FlagTLB = False
        End If

        ' Only the presence of "/P=" is recorded here; the path value itself is not read by this
        ' class.
        If (PArametros.ToUpper.IndexOf("/P=") >= 0) Then
            FlagPath = True
        Else
            FlagPath = False
        End If
    End Sub

    Public Property FlagTLB() As Boolean
        Get
            Return flagGerarTLB
        End Get

        Set(ByVal Value As Boolean)
            flagGerarTLB = Value
        End Set
    End Property

    Public Property FlagPath() As Boolean
        Get
            Return flagPathInformado
        End Get

        Set(ByVal Value As Boolean)
            flagPathInformado = Value
        End Set
    End Property

    Public Overrides Function Executar() As Boolean
        Dim util As New Utils
        ' The setup step gets the same command line with the command renamed to SETUPSP.
        Dim cmdUpgrSp As New CmdExecutaSetupUAU(Me.Parametros.Replace("REGCOMPSETUPSP", "SETUPSP"))
        ' Reuses the same command line with the command REGCOMPSETUPSP named REGCOMP; the replace is
        ' case-sensitive.
        Dim cmdRegComp As New CmdRegistrarComp(Me.Parametros.ToString.Replace("REGCOMPSETUPSP", "REGCOMP").ToString)

        Try
            ' The child's progress and file-error events are routed through this command's own
            ' handlers, so its listeners see messages from both steps.
            AddHandler cmdUpgrSp.ExecutarAcao, AddressOf Me.OnExecutarAcao
            AddHandler cmdUpgrSp.ErroAtualizandoArquivo, AddressOf Me.OnErroAtualizandoArquivo
            cmdUpgrSp.Executar()

            ' The check runs after the setup step and uses the name and version that step exposes,
            ' so a failed setup leads to the message branch.
            If RegistroUnistallW3264.Get.ExisteProgramaInstalado(cmdUpgrSp.SETUPUAU, cmdUpgrSp.SETUPUAUVersao) Then
                AddHandler cmdRegComp.ExecutarAcao, AddressOf Me.OnExecutarAcao
                AddHandler cmdRegComp.ErroAtualizandoArquivo, AddressOf Me.OnErroAtualizandoArquivo
                Return cmdRegComp.Executar()
            Else
                OnExecutarAcao("Não foi possível registrar os componente. É necessário a instalação do SETUP UAU " & cmdUpgrSp.nomeArquivo & ", de versão " & cmdUpgrSp.SETUPUAUVersao & " ou superior. Baixe o arquivo e diponibilize-o na pasta \modulos no servidor!")
                ' Pauses five seconds after the message, then yields False.
                System.Threading.Thread.Sleep(5000)
                Return False
            End If

        Finally
            ' Completion is signalled on every path, including when either command throws, before
            ' the exception propagates.
            OnAcaoFinalizada()
        End Try


    End Function

End Class
