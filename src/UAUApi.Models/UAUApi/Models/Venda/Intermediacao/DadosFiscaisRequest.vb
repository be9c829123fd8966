Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.Intermediacao
    ''' <summary>
    ''' The validation rules come from DadosFiscaisRequestValidation through this attribute.
    ''' </summary>
    <Validator(GetType(DadosFiscaisRequestValidation))>
    Public Class DadosFiscaisRequest
        ''' <summary>
        '''   Provisão que será definida somente na parte fiscal.
        '''   Atualmente está sendo usado indepentente de ser app ou não.
        '''   Para definir o valor de PIS COFINS (provisão curto e longo prazo)
        '''   de acordo com as informações do cliente. No caso do app tem o motivo
        '''   da desoneração de PIS e COFINS em alguns clientes pessoa física
        '''   que informam o valor e motivo no cadastro do cliente. Se for app
        '''   o valor é fixo em 0.65.
        ''' </summary>
        Public Property ProvisaoCurtoPrazo As Decimal?

        ''' <summary>
        '''   Provisão que será definida somente na parte fiscal.
        '''   Atualmente está sendo usado indepentente de ser app ou não.
        '''   Para definir o valor de PIS COFINS (provisão curto e longo prazo)
        '''   de acordo com as informações do cliente. No caso do app tem o motivo
        '''   da desoneração de PIS e COFINS em alguns clientes pessoa física
        '''   que informam o valor e motivo no cadastro do cliente. Se for app
        '''   o valor é fixo em 3.0.
        ''' </summary>
        Public Property ProvisaoLongoPrazo As Decimal?
        ''' <summary>
        ''' Both flags are plain Booleans. When a flag is omitted from the request, it arrives as
        ''' False.
        ''' </summary>
        Public Property EnviarEfdContribuicoes As Boolean
        Public Property TributadoPeloRet As Boolean

        ''' <summary>
        ''' CodigoRet is a plain Integer, so an omitted value arrives as 0. Unlike the nullable
        ''' provisions above, absence cannot be told apart from zero.
        ''' </summary>
        Public Property CodigoRet As Integer
        ''' <summary>
        ''' The fiscal service code and accounting histories are free strings. Nothing at the model
        ''' level requires them, so they may be Nothing.
        ''' </summary>
        Public Property CodigoServicoFiscal As String

        Public Property HistLancContabilVenda As String

        ''' <summary>
        '''   Histórico de lançamento contábil ao receber parcela.
        ''' </summary>
        Public Property HistLancContabilParcRecebida As String

        ''' <summary>
        '''   Histórico de lançamento contábil ao estornar parcela recebida.
        ''' </summary>
        Public Property HistLancContabilProvisao As String

        ''' <summary>
        '''   Deve destacar dos impostos fiscais do valor do imóvel.
        '''   Para isso, deve enviar o imposto do PIS p/ci na lista de impostos fiscais a ser destacado do valor do imóvel.
        '''   Obs.: o contrário não pode ser destacado, caso envie para destacar e não esteja no imposto, será dado
        '''   o erro de imposto não encontrado na lista no momento de calcular se deve ou não destacar os impostos do
        '''   valor do imóvel.
        ''' </summary>
        Public Property DestacarImposto As Boolean

        ''' <summary>
        '''   Lista de impostos que utilizado em várias partes da venda.
        ''' </summary>
        Public Property Impostos As List(Of DadosImpostoRequest)
    End Class
End Namespace
