namespace Talledex.UAU.TeldeLin.HCM
{
  /// <summary>Indica tipo do fornecedor que será relacionado com a ocorrencia</summary>
  public enum EnumTipoFornecedor
  {
    EMPREGADO_TERCEIRO_DEPENDENTE,
    FORNECEDOR_PREFIXADO,
    FORNECEDOR_HCM
  }

  /// <summary>Indica se controle do vinculo de planejamento/pendencia é em quantidade(G1) ou verba(G2)</summary>
  public enum EnumTipoControle
  {
    /// <summary>
    /// Explicit values, so they can be stored or compared as numbers.
    /// </summary>
    G1_QUANTIDADE = 1,
    G2_VERBA = 2
  }

  /// <summary>Indica o status do titulo</summary>
  public enum EnumStatusTituloHCM
  {
    /// <summary>Pendente</summary>
    PENDENTE,
    /// <summary>Confirmado</summary>
    CONFIRMADO,
  }

  /// <summary>
  /// The byte values are what AtualizarFormaPagamento receives as TipoAtualizacao.
  /// </summary>
  public enum TipoAtualizacao : byte
  {
    Forma = 1,
    Tipo = 2,
    Banco = 3,
    Conta = 4,
    Emissao = 5,
  }
}
