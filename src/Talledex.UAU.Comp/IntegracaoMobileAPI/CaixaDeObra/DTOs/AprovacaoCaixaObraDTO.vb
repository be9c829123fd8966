Namespace IntegracaoMobileAPI.CaixaDeObra.DTOs

    ''' <summary>
    ''' Esse objeto é responsável por armazenar as informacoes necessarias para
    ''' aprovar a solicitacao de caixa de obra aguardando aprovacao
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AprovacaoCaixaObraDTO

        ''' <summary>
        ''' Numero da solicitação a ser aprovada
        ''' </summary>
        Public Property NumeroSolicitacao As Integer

        ''' <summary>
        ''' Get/Set do usuario que está realizando a aprovação
        ''' </summary>
        Public Property UsuarioAprovacao As String

        ''' <summary>
        ''' Código da empresa
        ''' </summary>
        Public Property Empresa As Integer

        ''' <summary>
        ''' Código da obra
        ''' </summary>
        Public Property Obra As String

        ''' <summary>
        ''' Código do processo
        ''' </summary>
        Public Property NumeroProcesso As Integer
    End Class

End Namespace
