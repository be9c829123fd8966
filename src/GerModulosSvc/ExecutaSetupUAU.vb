''' <summary>
''' Runs a CmdExecutaSetupUAU built from the parameters through PublicadorCallBacks, which relays
''' its events to the WCF client, then returns True.
''' </summary>
Public Class ExecutaSetupUAU
    Implements IExecutaSetupUAU


    Public Function InstalarSetup(ByVal Parametros As String) As Boolean Implements IExecutaSetupUAU.InstalarSetup
        Dim p As New PublicadorCallBacks
        Dim ut As New Utils
        Dim cmdInstall As New CmdExecutaSetupUAU(Parametros)

        p.Executor = cmdInstall
        p.Executor.Executar()

        Return True

    End Function


End Class
