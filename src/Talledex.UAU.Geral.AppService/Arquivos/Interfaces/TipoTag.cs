/*
 * Four tag kinds; Personalizado is 0, so it is the default value.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public enum TipoTag
    {
        Personalizado,
        ChaveVinculo,
        Categoria,
        Consulta
    }
}
