Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.MovimentacaoObra
    ''' <summary>
    ''' Describes how one employee's rubric for a payroll month was allocated to a company and site,
    ''' plus the reasons sites failed validation. Proporcao is a Double, so a value such as 66,66 is
    ''' held only approximately. The documented limit of 7 integer and 2 decimal digits caps it at
    ''' 9999999,99.
    ''' </summary>
    Public Class MovimentacaoObraResponse

        ''' <summary>
        '''  Código da empresa da obra que trabalha.
        ''' </summary>
        <Required>
        Public Property CodEmpresaLotacao As Short
        ''' <summary>
        ''' Número da matrícula do colaborador
        ''' </summary>
        <Required>
        Public Property Matricula As String
        ''' <summary>
        ''' Rubrica: 9003 - Dias Trabalhados ou 9036 - Salário Base
        ''' </summary>
        <Required>
        Public Property CodigoRubrica As Short
        ''' <summary>
        ''' Primeiro dia do mês para qual está se informando a movimentação de obras. Ex.: 2022-06-01
        ''' </summary>
        <DataType(DataType.Date)>
        <Required>
        Public Property MesFolha As Date
        ''' <summary>
        '''   Código da empresa da obra que foi rateada valor.
        ''' </summary>
        <Required>
        Public Property CodEmpresaRateio As Short
        ''' <summary>
        ''' Código da obra que foi rateado valor.
        ''' </summary>
        <Required>
        Public Property CodObraRateio As String
        ''' <summary>
        ''' Percentual de proporção do que foi rateado para obra informada. Ex.: 66,66 (sempre com ',' separador da parte inteira e da parte decimal). Máximo de 2 casas decimais e inteiro com no máximo 7, total de 9 dígitos.
        ''' </summary>
        <Required>
        Public Property Proporcao As Double
        ''' <summary>
        ''' Motivo pelas quais as obras não foram validadas.
        ''' </summary>
        <Required>
        Public Property Motivo As List(Of String)

    End Class
End Namespace
