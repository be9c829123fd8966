Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda
    ''' <summary>
    ''' Proposta a ser usada para geração da venda.
    ''' </summary>
    ''' <remarks></remarks>
    <Validator(GetType(GerarVendaDePropostaRequestValidation))>
    Public Class GerarVendaDePropostaRequest
        ''' <summary>
        ''' Valor 'CodImovel' da tabela técnica 'TecProcEngPro'
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.DataAnnotations.Required>
        Public Property numeroProposta As Integer
        ''' <summary>
        ''' Se True, será gerada a venda sugerindo para a Venda as datas do orçamento. Caso contrário será gerado sugerindo as especificações das Condicões Comerciais da Obra/Prédio. (Default: True)
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.DataAnnotations.Required>
        Public Property atualizaDatasDaVenda As Boolean
        ''' <summary>
        ''' Data Digitada pelo usuario para a abertura da Venda
        ''' </summary>
        ''' <remarks></remarks>
        Public Property dataVenda As DateTime
        ''' <summary>
        ''' Se True, o campo 'InicioPrimeiroJuros não será atualizado no contrato. Caso contrário, o valor nesse campo será atualizado pela data da Venda ou de acordo com as especificações do Plano de Pagamento ou das Condições Comerciais da Obra/Prédio. (Default: Maior)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property atualizaInicioPrimeiroJuros As Boolean
        ''' <summary>
        ''' Se True, o campo 'InicioReajus' não será atualizado no contrato. Caso contrário, o valor nesse campo será atualizado pela data da Venda ou de acordo com as especificações do Plano de Pagamento  ou das Condições Comerciais da Obra/Prédio. (Default: Maior)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property atualizaInicioReajuste As Boolean
        ''' <summary>
        ''' Se True, o campo 'InicioSegundosJuros' não será atualizado no contrato. Caso contrário, o valor nesse campo será atualizado pela data da Venda ou de acordo com as especificações do Plano de Pagamento ou das Condições Comerciais da Obra/Prédio. (Default: Maior)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property atualizaInicioSegundoJuros As Boolean
        ''' <summary>
        ''' Se Maior, as datas do campo 'DataBaseResidual' será atualizadas do contrato. Caso contrário, o valor nesse campo será atualizado pela data da Venda ou de acordo com as especificações do Plano de Pagamento ou das Condições Comerciais da Obra/Prédio. (Default: Maior)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property atualizaBaseResiduo As Boolean
        ''' <summary>
        ''' Se True, as datas do campo 'Data (DatIdx)' e 'NovaData (DatDSI)' do Plano Indexador não será atualizado no contrato. Caso contrário, o valor do campo será atualizado pela data da venda ou de acordo com as especificações do Plano de Pagamento ou das Condições Comerciais da Obra/Prédio ou reajuste. (Default: False)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property atualizaPlanoIndexador As Boolean
        ''' <summary>
        ''' Data que será usada para o primeiro juros.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property dataPrimeiroJuros As Nullable(Of DateTime)
        ''' <summary>
        ''' Data que será usada para o segundo juros.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property dataSegundoJuros As Nullable(Of DateTime)
        ''' <summary>
        ''' Data que será usada para o reajuste.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property dataReajuste As Nullable(Of DateTime)
        ''' <summary>
        ''' Data que será usada para a base residual.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property dataBaseResiduo As Nullable(Of DateTime)
        ''' <summary>
        ''' Lista de PlanosIndexadores que serão atualizados.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property listaPlanoIndexador As List(Of PlanoIndexadorRequest)

        ''' <summary>
        ''' Se True, não será considerado todos os não-titulares do tipo Avalista da proposta, na geração da venda. (Default: False)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property desconsiderarNaoTitularesAvalista As Nullable(Of Boolean)

        ''' <summary>
        ''' Valor que será acrescentado na prorrogação das parcelas vencidas. (Default: 0)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property diasProrrogacaoParcVencidas As Int16

        ''' <summary>
        ''' Código do usuário que está cadastrando a venda. (Default: String Vazia)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property usuarioCadVenda As String

        ''' <summary>
        ''' Lista de não titulares da tipo Avalista a serem considerados.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property listaNaoTitularAvalista As List(Of NaoTitularAvalistaRequest)


    End Class
End Namespace
