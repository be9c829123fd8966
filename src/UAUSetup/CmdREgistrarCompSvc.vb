Public Class CmdREgistrarCompSvc
    Inherits CmdExecutor

    Dim Wcfc As WcfRegCompsClient


    Public Sub New(ByVal PArametros As String)
        MyBase.New(PArametros)
    End Sub

    ''' <summary>
    ''' Sends the registration to the service asynchronously and returns True once the request
    ''' has been dispatched.
    ''' </summary>
    Public Overrides Function Executar() As Boolean
        Wcfc = New WcfRegCompsClient(Me.Parametros)
        AddHandler Wcfc.AcaoExecutada, AddressOf RecebeNotificaoRegComp
        Wcfc.CriarCanal()

        'Envia o comando para ser processado como tarefa no serviço 
        Wcfc.ExecutarRegistroAsync()

        Return True
    End Function

    Private Sub RecebeNotificaoRegComp(ByVal Acao As String)
        Debugger.Break()
    End Sub
End Class
