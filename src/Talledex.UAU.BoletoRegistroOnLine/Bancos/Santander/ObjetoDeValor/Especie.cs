/*
 * Santander document kinds, each member set to its own numeric code; the codes are not contiguous,
 * so a cast number is not a position.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  public enum Especie
  {
    DuplicataMercantil = 2,
    DuplicataDeServico = 4,
    NotaPromissoria = 12,
    NotaPromissoriaRural = 13,
    Recibo = 17,
    ApoliceDeSeguro = 20,
    CartãoDeCredito = 31,
    BoletoDeProposta = 32,
    Cheque = 97,
    NotaPromissoriaDireta = 98,
    Outros = 99
  }
}
