' Prospect enums for query options, phone and CPF/CNPJ ownership, phone types, search fields,
' visibility, and the results of deleting a follow-up or a prospect. Every enum except
' EnumAtInatDivulg numbers its members by position from 0.
Namespace UAUApi.Models.Prospect
    Public Enum EnumOpcaoConsProsp
        Hierarquia
        CodProspect
        NomeProspect
        CPFProspect
    End Enum

    Public Enum EnumTelefoneProspect
        Nenhum
        OutroProspect
        ProspectAtual
        OutraPessoa
    End Enum

    ''' <summary>
    ''' Positional codes run from Residencial 0 to Fone_Fax 8, so inserting a phone type shifts
    ''' every later code.
    ''' </summary>
    Public Enum EnumTipoTelefoneProspect
        Residencial
        Comercial
        Celular
        Recado
        Fax
        Bip
        Telex
        Outros
        Fone_Fax
    End Enum

    Public Enum EnumBuscarPor
        NomeProspect
        TelefoneProspect
        CPFProspect
        DtCadastro
        DtUltAcomp
    End Enum

    Public Enum EnumOpcaoConsTodosProsp
        Todos
        Restrito
        Somente
        RespNaoResp
        RespNaoRespProsp
    End Enum

    ''' <summary>
    ''' Explicit codes 0 to 2, equal to those of EnumAtInatGrupoRelacionamento.
    ''' </summary>
    Public Enum EnumAtInatDivulg
        Ativo = 0             ' - Ativo 
        Inativo = 1           ' - Inativo 
        Todos = 2              ' - Todos
    End Enum

    Public Enum EnumExcluiAcompanhamento
        GrupoFechado
        RelacionamentoFechado
        AcompanhamentoExcluido
    End Enum

    ''' <summary>
    ''' Excluido is 0, and the two error outcomes are 1 and 2.
    ''' </summary>
    Public Enum EnumExcluirProspect
        Excluido
        ErrorGrupoRealcionamento
        ErrorPropostaVenda
    End Enum

    Public Enum EnumVisaoProsp
        EmAndamento
        Encerrado
        Todos
    End Enum

    Public Enum EnumCPFCNPJProspect
        Nenhum
        OutroProspect
        OutraPessoa
    End Enum

    Public Enum EnumStatusAtivoInativoFiltro
        Ativo
        Inativo
        Ambos
    End Enum

End Namespace
