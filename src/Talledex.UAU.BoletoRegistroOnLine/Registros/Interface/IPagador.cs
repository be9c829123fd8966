using System;
using System.Collections.Generic;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  /// <summary>
  /// The payer of the slip. CpfCnpj is text to keep leading zeros.
  /// </summary>
  public interface IPagador : IDisposable
  {
    string CpfCnpj { get; set; }
    string Nome { get; set; }
    string Logradouro { get; set; }
    string Bairro { get; set; }
    string Cidade { get; set; }
    string Uf { get; set; }
    string Cep { get; set; }
    /// <summary>
    /// Implementations add entries through AddGrupoEmail, so the list is expected to exist before
    /// that call.
    /// </summary>
    List<IGrupoEmailPagador> GrupoEmail { get; set; }
    /// <summary>
    /// A byte code for person type, with no enum constraining its values.
    /// </summary>
    byte TipoPessoa { get; set; }

    /// <summary>
    /// Adiciona um email no grupo de emails do pagador
    /// </summary>
    /// <param name="email">Email que deseja adicionar a lista</param>
    void AddGrupoEmail(string email);
  }
}
