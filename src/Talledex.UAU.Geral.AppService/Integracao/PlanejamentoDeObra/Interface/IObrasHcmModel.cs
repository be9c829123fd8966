/*
 * Contract of two read-write strings, the element type BuscarObrasPorEmpresa returns.
 */
namespace Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra.Interface
{
    public interface IObrasHcmModel
    {
        string cod_obr { get; set; }
        string descr_obr { get; set; }
    }
}
