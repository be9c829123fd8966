Namespace UAUApi.Models.Medicao

    ''' <summary>
    ''' The Integer members medicao, contrato, limit and numero_dias are not Nullable, so one left
    ''' out of the request reads as 0 and cannot be told apart from an explicit 0. listaEmpObra has
    ''' no initializer and stays Nothing when omitted.
    ''' </summary>
    Public Class RetornarMedicoesMultiplasEmpresasRequest
        ''' <summary>
        ''' Informar a Medição para retornar somente a medição
        ''' </summary>
        Public Property medicao As Integer
        ''' <summary>
        ''' <list type="bullet">
        ''' <listheader>
        ''' <description>OBRIGATÓRIO</description>
        ''' </listheader>
        ''' <item>
        ''' <description>Informar o usuário da consulta</description> 
        ''' </item>
        ''' </list>    
        ''' </summary>
        Public Property usuario As String
        ''' <summary>
        ''' Pesquisa de acordo com as empresas e obras informadas
        ''' </summary>
        Public Property listaEmpObra As List(Of RetornarMedicoesEmpresaObra)
        ''' <summary>
        ''' Se informado o contrato será desconsiderado a empresa e obra da lista listaEmpObra
        ''' </summary>
        Public Property contrato As Integer
        ''' <summary>
        ''' Informar o departamento
        ''' </summary>
        Public Property departamento As String
        ''' <summary>
        ''' Informar o cargo
        ''' </summary>
        Public Property cargo As String
        ''' <summary>
        ''' Informar a quantidade de registros a serem retornados
        ''' </summary>
        Public Property limit As Integer
        ''' <summary>
        ''' Informar a vinculação para retornar somente o período de dias informado
        ''' <list type="bullet">
        ''' <item> Usado para melhorar o tempo de resposta quando limit não tem um valor informado</item>
        ''' <item> Vinculação entrada: Retorno das medições dos últimos (numero_dias) dias a partir da data da vinculação entrada do usuário</item>
        ''' <item> Vinculação última: Retorno das medições dos últimos (numero_dias) dias a partir da data da última vinculação do usuário</item>
        ''' </list>
        ''' </summary>
        Public Property tipoConsultaAprovacao As String
        ''' <summary>
        ''' Informar a quantidade de dias desejada para pesquisa a partir da vinculação entrada ou Última (tipoConsultaAprovacao)
        ''' </summary>
        Public Property numero_dias As Integer
    End Class
    ''' <summary>
    ''' Obrigatório informar a empresa e obra 
    ''' </summary>
    Public Class RetornarMedicoesEmpresaObra
        ''' <summary>
        ''' Nothing in this type enforces the required pair. An omitted empresa reads as 0 and an
        ''' omitted obra as Nothing.
        ''' </summary>
        Public Property empresa As Integer
        Public Property obra As String
    End Class
End Namespace
