/*
 * Read-only outcome of a file operation, implemented by ArquivoResultado.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IArquivosResultado
    {
        bool Sucesso { get; }
        string Mensagem { get; }
    }
}
