/*
 * Seven settable fields of an attachment configuration; ArquivoAnexoConfig implements it and
 * copies exactly these seven to and from the storage DTO.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IArquivoAnexoConfig
    {
        int Num_avc { get; set; }
        string ChavePasta_avc { get; set; }
        string ChaveArquivo_avc { get; set; }
        int NumAcg_avc { get; set; }
        string Identificador_avc { get; set; }
        bool OpcaoPasta_avc { get; set; }
        bool OpcaoArquivo_avc { get; set; }
    }
}
