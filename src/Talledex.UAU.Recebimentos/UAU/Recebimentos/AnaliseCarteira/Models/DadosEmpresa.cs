/*
 * A plain data holder with three settable string properties and no logic.
 */
using System;

namespace UAU.Recebimentos.AnaliseCarteira.Models
{
    public class DadosEmpresa
    {
        public String nomeEmpresa { get; set; }
        public String cnpjEmpresa { get; set; }
        public String cidadeEmpresa { get; set; }
    }
}
