Public Class CmdREgistrarCompSvc
    Inherits CmdExecutor

    Dim Wcfc As WcfRegCompsClient


    Public Sub New(ByVal PArametros As String)
        MyBase.New(PArametros)
    End Sub

    ''' <summary>
    ''' Sends the registration to the service asynchronously and has no Return, so the result is
    ''' always False.
    ''' </summary>
    Public Overrides Function Executar() As Boolean
        Wcfc = New WcfRegCompsClient(Me.Parametros)
        AddHandler Wcfc.AcaoExecutada, AddressOf RecebeNotificaoRegComp
        Wcfc.CriarCanal()

        'Envia o comando para ser processado como tarefa no serviço 
        Wcfc.ExecutarRegistroAsync()

    End Function

    Private Sub RecebeNotificaoRegComp(ByVal Acao As String)
        Debugger.Break()
    End Sub
End Class
