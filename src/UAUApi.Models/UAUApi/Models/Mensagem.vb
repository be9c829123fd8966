Namespace UAUApi.Models
''' <summary>
''' One typed message. There is no parameterless constructor, so every instance is given a type, a
''' text and an action.
''' </summary>
Public Class Mensagem
    ''' <summary>
    ''' Confirmacao is stored like the other types but is not rendered by MensagensHtml.
    ''' </summary>
    Enum TipoMensagem
        Alerta
        Confirmacao
        Informativa
        Sucesso
        Erro
    End Enum

    ''' <summary>
    ''' Tipo de mensagem a ser apresentada no resultado da execução
    ''' </summary>
    Public Property TipoMens As TipoMensagem

    Public Property TipoAcao As Enumeradores.TipoAcao

    Public Property Descricao As String

    Sub New(tipoMsg As TipoMensagem, descrMsg As String, tipoAcao As Enumeradores.TipoAcao)
        Me.TipoMens = tipoMsg
        Me.Descricao = descrMsg
        Me.TipoAcao = tipoAcao
    End Sub

End Class

Public Class Enumeradores

    ''' <summary>
    ''' Tipo de situação 
    ''' </summary>
    ''' <remarks>Devido limitação de 50 caracters</remarks>
    Enum Situacao
        Ativo
        Inativo
    End Enum

    Enum TipoEnderecoPessoa
        Principal
        Cobranca
        Comercial
    End Enum


    Enum TipoParcelamento
        Contrato
        Custas
        Seguro
        Honorario
    End Enum
    ''' <summary>
    ''' Usuário Uau(Funcionários) ou Cliente(App, Site Clientes)
    ''' </summary>
    ''' <remarks>Devido limitação de 50 caracters</remarks>
    Enum TipoUsuario
        Uau
        Cliente
    End Enum

    ''' <summary>
    ''' Ações que serão realizadas no sistema
    ''' </summary>
    Enum TipoAcao
        ''' <summary>
        ''' NENHUM is the first member, value 0, and the action used by the shorter AddMensagem
        ''' overloads.
        ''' </summary>
        NENHUM
        REIMPBOLETO
        DEMOPGTO
        ESPVENDAS
        CADATENDIMENTO
        LISTAATENDIMENTO
        PROSPECT
        UPLOADESPELHO
        CADASTRE
        RECUPERARSENHA
        LOGIN
        ALTERASENHA
        NOVOUSUARIOUAU
        VINCULARUSUARIO
        CADASTRARSENHA
        REDIRECIONARUSUARIO
        DEMONSVALORESPAGOS
        AVALIACAOATENDIMENTO
        AUTOCADASTROPROSPECT
        CONFIRMACADCLI
        DASHBOARD
        RENEGOCIACAO
    End Enum


End Class

End Namespace
