Namespace UAUControls
    ''' <summary>
    ''' Serviço de um componente de seleção do UAU (empresa/obra, banco/conta, data): guarda e lê as
    ''' escolhas do usuário (padrão, últimas utilizadas, carregamento automático), o layout da tela
    ''' e os dados que o componente lista. Criado por UAUControlsFactory.
    ''' </summary>
    Public Interface IUAUControlsService
        Sub SalveUltimasUtilizadas(ultimasUtilizadas As String, usuario As String)
        Sub SalvePadrao(dadosPadrao As String, usuario As String)
        Sub SalveConfiguracaoCarregamentoAutomatico(usuario As String, configuracao As EnumUAUControls.CarregamentoAutomatico)
        Function ObtenhaUltimasUtilizadas(usuario As Object) As String
        Function ObtenhaPadrao(usuario As Object) As String
        Function ObtenhaTodas(usuario As Object) As String
        Function ObtenhaDados(usuario As String) As Object
        Function ObtenhaDados(usuario As String, empresaAtiva As Short) As Object
        Function ObtenhaDados(usuario As String, parametros As Object) As Object
        Function ObtenhaConfiguracaoCarregamentoAutomatico(usuario As String) As EnumUAUControls.CarregamentoAutomatico
        Function ObtenhaConfiguracaoCarregamentoAutomaticoObra(usuario As String) As Integer
        Sub GravarLayoutTelaDesktop(altura As Integer, largura As Integer, nomeDoControle As String, nomeDoFormulario As String, usuario As String)
        Function ObtenhaLayoutTelaDesktop(nomeDoControle As String, nomeDoFormulario As String, usuario As String) As String
    End Interface
End Namespace
