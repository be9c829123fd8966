' Wraps lists of single-process requests so one call can carry many processes. Each list sits
' behind a private field that the property reads and writes directly, with no null check or copy,
' so the instance the caller assigns is the one held. The two mobile classes keep one status,
' departamento, cargo and justification at list level, alongside items that have no status of
' their own.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
    Public Class AprovarProcessosRequest
        Private _processos As List(Of AprovarProcessoRequest)

        ''' <summary>
        ''' Under DataAnnotations, Required rejects only a null list. An empty list still passes,
        ''' and the attribute checks nothing inside each item.
        ''' </summary>
        <Required>
        Public Property processos As List(Of AprovarProcessoRequest)
            Get
                Return _processos
            End Get
            Set(value As List(Of AprovarProcessoRequest))
                _processos = value
            End Set
        End Property
    End Class

    Public Class AprovarDesaprovarProcessosRequestMobile
        ''' <summary>
        ''' Set once for the whole request and applies alongside every item, since
        ''' AprovarDesaprovarProcessoRequestMobile has no status field.
        ''' </summary>
        Public Property statusProcesso As StatusAprovacaoProcessoMobile
        Private _processos As List(Of AprovarDesaprovarProcessoRequestMobile)
        Public Property processos As List(Of AprovarDesaprovarProcessoRequestMobile)
            Get
                Return _processos
            End Get
            Set(value As List(Of AprovarDesaprovarProcessoRequestMobile))
                _processos = value
            End Set
        End Property
        Public Property departamento As String
        Public Property cargo As String
        Public Property codigo_justificativa As Integer
        Public Property observacao_justificativa As String
    End Class

    ''' <summary>
    ''' Has the same members as AprovarDesaprovarProcessosRequestMobile. As a separate type, neither
    ''' can be passed where the other is expected.
    ''' </summary>
    Public Class AprovarDesaprovarProcessosAgrupadosRequest
        Public Property statusProcesso As StatusAprovacaoProcessoMobile
        Private _processos As List(Of AprovarDesaprovarProcessoRequestMobile)
        Public Property processos As List(Of AprovarDesaprovarProcessoRequestMobile)
            Get
                Return _processos
            End Get
            Set(value As List(Of AprovarDesaprovarProcessoRequestMobile))
                _processos = value
            End Set
        End Property
        Public Property departamento As String
        Public Property cargo As String
        Public Property codigo_justificativa As Integer
        Public Property observacao_justificativa As String
    End Class
End Namespace
