/*
 * Contract of three read-write string properties, the element type BuscarCargosHcm returns.
 */
namespace Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra.Interface
{
    public interface ICargosHcmModel
    {
        string estCar_hcm { get; set; }
        string codCar_hcm { get; set; }
        string titRed_hcm { get; set; }
    }
}
