/*
 * Maps IntegracaoEmpresaBanco rows, identified by Num_ieb, pairing a company with a bank.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("IntegracaoEmpresaBanco")]
    public interface IIntegracaoEmpresaBanco : IDataBase
    {
        [Key]
        int Num_ieb { get; set; }

        int Empresa_ieb { get; set; }

        int Banco_ieb { get; set; }

        string UsrCad_ieb { get; set; }

        /// <summary>
        /// DataCad_ieb and DataAtualizacao_ieb are non-nullable DateTime values.
        /// </summary>
        DateTime DataCad_ieb { get; set; }

        DateTime DataAtualizacao_ieb { get; set; }
    }
}
