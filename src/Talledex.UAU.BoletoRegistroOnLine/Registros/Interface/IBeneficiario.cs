/*
 * Beneficiary identity, CPF or CNPJ, and agency and account numbers, each check digit kept in its
 * own string property.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IBeneficiario : IDisposable
  {
    string Codigo { get; set; }
    string Identificacao { get; set; }
    string CpfCnpj { get; set; }
    string Agencia { get; set; }
    string DigitoVerificadorAgencia { get; set; }
    string Conta { get; set; }
    string DigitoVerificadorConta { get; set; }
  }
}
