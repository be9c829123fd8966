' Request models for the mobile item-query endpoints of a quotation: the users who already
' approved a simulation, the simulation items, the items per supplier or per company, and delivery
' data. None of these classes declares validation attributes, so any omitted numeric field stays
' at zero and any omitted Boolean stays False.
Namespace UAUApi.Models.Cotacao
    Public Class ConsultaUsuariosQueJaAprovaramSimulacaoMobRequest
        Public Property num_simulacao As Integer
        Public Property cod_cotacao As Integer
        Public Property cod_empresa As Integer
        Public Property usr As String

    End Class

    Public Class ConsultaItensSimulacaoMobRequest
        Public Property num_simulacao As Integer
        Public Property tipo_cotacao As Integer
        Public Property cod_cotacao As Integer
        ''' <summary>
        ''' secotacao_geral is a Boolean, so when the caller leaves it out it takes the value False.
        ''' </summary>
        Public Property secotacao_geral As Boolean
        Public Property cod_empresa As Integer
    End Class

    ''' <summary>
    ''' Has the same fields as ConsultaItensSimulacaoMobRequest plus cod_fornecedor, which narrows
    ''' the query to one supplier.
    ''' </summary>
    Public Class ConsultaItensFornecedorMobRequest
        Public Property cod_fornecedor As Integer
        Public Property num_simulacao As Integer
        Public Property tipo_cotacao As Integer
        Public Property cod_cotacao As Integer
        Public Property secotacao_geral As Boolean
        Public Property cod_empresa As Integer
    End Class

    ''' <summary>
    ''' Uses camelCase names where its sibling classes use underscored ones, and it carries only
    ''' supplier, quotation and company with no simulation number.
    ''' </summary>
    Public Class ConsultaListarDadosEntregaMobRequest

        Public Property codFornecedor As Integer
        Public Property codCotacao As Integer
        Public Property codEmpresa As Integer


    End Class

    ''' <summary>
    ''' Has exactly the same field names and types as ConsultaItensSimulacaoMobRequest; only the
    ''' class name distinguishes the two queries.
    ''' </summary>
    Public Class ConsultaItensEmpresasMobRequest
        Public Property num_simulacao As Integer
        Public Property tipo_cotacao As Integer
        Public Property cod_cotacao As Integer
        Public Property secotacao_geral As Boolean
        Public Property cod_empresa As Integer
    End Class
End Namespace
