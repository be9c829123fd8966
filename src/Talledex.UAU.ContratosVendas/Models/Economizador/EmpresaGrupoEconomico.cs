/*
 * Holds the name, CNPJ and city of one company in an economic group as plain settable strings,
 * with no validation.
 */
using Talledex.UAU.ContratosVendas.Interfaces.Economizador;

namespace Talledex.UAU.ContratosVendas.Models.Economizador
{
    public class EmpresaGrupoEconomico : IEmpresaGrupoEconomico
    {
        public string nomeEmpresa { get; set; }
        public string cnpjEmpresa { get; set; }
        public string cidadeEmpresa { get; set; }
    }
}
