' Defines two request shapes with no behavior. The Validator attribute binds
' AprovarProcessoRequest to AprovarProcessoRequestValidation, so FluentValidation's
' attribute-based lookup can validate it. The mobile class repeats the identifying fields but has
' no approval status, justification, departamento or cargo.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ProcessoPagamento
    <Validator(GetType(AprovarProcessoRequestValidation))>
    Partial Public Class AprovarProcessoRequest
        Public Property cod_empresa As Integer
        Public Property cod_obra As String
        ''' <summary>
        ''' numero_processo and numero_parcela are strings here, while cod_empresa is an Integer, so
        ''' callers send the first two as text.
        ''' </summary>
        Public Property numero_processo As String
        Public Property numero_parcela As String
        Public Property tipo_processo As TipoProcesso
        Public Property aprovaro_processo As StatusAprovacaoProcesso
        Public Property login_usuario As String
        Public Property departamento As String
        Public Property cargo As String
        Public Property codigoJustificativa As Integer
        Public Property observacaoJustificativa As String
    End Class

    ''' <summary>
    ''' This class has no Validator attribute, so FluentValidation's attribute lookup finds no
    ''' validator through this type.
    ''' </summary>
    Public Class AprovarDesaprovarProcessoRequestMobile
        Public Property cod_empresa As Integer
        Public Property cod_obra As String
        Public Property numero_processo As String
        Public Property numero_parcela As String
        Public Property tipo_processo As TipoProcesso
        Public Property login_usuario As String
    End Class
End Namespace
