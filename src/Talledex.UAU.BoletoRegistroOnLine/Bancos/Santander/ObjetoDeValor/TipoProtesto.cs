/*
 * Protest choice; the default value zero means do not protest.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  public enum TipoProtesto
  {
    NaoProtestar = 0,
    ProtestarDiasCorridos = 1,
    ProtestarDiasUteis = 2,
    UtilizarPerfilCedente = 3
  }
}
