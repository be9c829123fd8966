/*
 * Settable description of one mapped field: the system field, the file field, its position and a
 * control value, all held as strings.
 */
using Talledex.UAU.Geral.AppService.Integracao.ConfiguracaoArquivo.Interfaces;

namespace Talledex.UAU.Geral.AppService.Integracao.ConfiguracaoArquivo.Modelo
{
    public class CamposConfiguracaoArquivoModel : ICamposConfiguracaoArquivoModel
    {
        public string CampoUau  { get; set; }
        public string CampoArquivo  { get; set; }
        public string Posicao { get; set; }
        public string Controle { get; set; }

    }
}
