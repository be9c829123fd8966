/*
 * Carries one bank account link row: company and bank numbers, the Conta_banco string, and the
 * company and bank descriptions. It has no logic beyond a GetType that forwards to the base.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Shape comes only from IContaVinculoDTO. IDataBase adds the GetType forwarder.
    /// </summary>
    public class ContaVinculoDTO : IContaVinculoDTO, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        public int Empresa_banco { get; set; }
        public int Numero_banco { get; set; }
        public string Conta_banco { get; set; }
        public string Desc_emp { get; set; }
        public string Nome_banco { get; set; }
    }
}
