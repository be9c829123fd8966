/*
 * File transfer descriptor whose Size and Type are plain strings.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface ITransferenciaArquivo
    {
        string Nome { get; set; }
        string Size { get; set; }
        string Type { get; set; }
    }
}
