''' <summary>
''' Adapts GerConfiguracoesUAU to the IConfiguracoesUAUProxy interface: the constructor creates one
''' GerConfiguracoesUAU per proxy instance, and ConsultaConfigEmpresa passes empresa, configuracao
''' and tipo to it unchanged and returns its string result.
''' </summary>
Friend Class ConfiguracoesUAUProxy
    Implements UAU.ContratosVendas.Proxy.IConfiguracoesUAUProxy


    Private _gerConfiguracoesUAU As GerConfiguracoesUAU

    Public Sub New()
        Me._gerConfiguracoesUAU = New GerConfiguracoesUAU()
    End Sub

    Public Function ConsultaConfigEmpresa(empresa As Short, configuracao As String, tipo As String) As String Implements UAU.ContratosVendas.Proxy.IConfiguracoesUAUProxy.ConsultaConfigEmpresa
        Return Me._gerConfiguracoesUAU.ConsultaConfigEmpresa(empresa, configuracao, tipo)
    End Function
End Class
