/*
 * Contract for an attachment's identifying data: six settable strings in Ch and Const pairs, a
 * nullable int EmpresaAnexo, a string ObraAnexo and an object-valued dictionary. DTOAnexo copies
 * exactly these nine.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IAnexo
    {
        string ChArquivo { get; set; }
        string ChGeral { get; set; }
        string ChOcorrencia { get; set; }
        string ConstArquivo { get; set; }
        string ConstGeral { get; set; }
        string ConstOcorrencia { get; set; }
        int? EmpresaAnexo { get; set; }
        string ObraAnexo { get; set; }
        Dictionary<string, object> DicionarioDados { get; set; }
    }
}
