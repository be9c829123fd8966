/*
 * Groups a title, a message, a list of IUsuarioMobile users and a list of linked files.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface ICompartilharArquivos
    {
        string Titulo { get; set; }
        string Mensagem { get; set; }
        List<IUsuarioMobile> Usuarios { get; set; }
        List<IArquivoVinculado> ListaArquivo { get; set; }
    }
}
