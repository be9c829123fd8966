' Filters for attachment queries: a status filter (Ativo 0, Inativo 1, Ambos 2) and restriction
' occurrence codes.
Namespace UAUApi.Models.Anexo
    Public Enum EnumStatusAtivoInativoFiltro
        Ativo
        Inativo
        Ambos
    End Enum

    Public Enum EnumOcorrenciaRestricao
        ''' <summary>
        ''' Only this value is explicit, so codes run 1 to 12 by position, and inserting a member
        ''' renumbers every later one.
        ''' </summary>
        BloqueiaLocacaoVendaObjeto = 1
        BloqueiaEmissaoDeRecibos
        BloqueiaCobraBoleto
        BloqueiaRecebimentoDeParcela
        BloqueiaEmissaoDeContrato
        BloqueiaRecuperacaoDeInadimplencia
        BloqueiaEmissaoDeCartaCobranca
        BloqueiaEnvioSPC
        BloqueiaEmissaoPagamento
        BloqueiaCadastroDistratoVenda
        BloqueiaCessaoDireitoVenda
        BloqueiaRenegociacaoVenda
    End Enum
End Namespace
