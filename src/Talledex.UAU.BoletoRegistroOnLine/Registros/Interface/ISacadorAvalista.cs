/*
 * Guarantor identity and address, the same fields as IPagador without the email list or person
 * type.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface ISacadorAvalista : IDisposable
  {
    string CpfCnpj { get; set; }
    string Nome { get; set; }
    string Logradouro { get; set; }
    string Bairro { get; set; }
    string Cidade { get; set; }
    string Uf { get; set; }
    string Cep { get; set; }
  }
}
