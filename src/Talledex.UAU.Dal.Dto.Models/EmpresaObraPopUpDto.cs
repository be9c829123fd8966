/*
 * Holds one entry for a company and Obra popup: a code kept both as text and as a number, the
 * company number and description, a Descricao, and the Produto, Contrato, ItemIns and Servico
 * values, with no behaviour of its own.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// No extra state. GetType hides the base method without changing what it returns.
    /// </summary>
    public class EmpresaObraPopUpDto : IEmpresaObraPopUpDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        /// <summary>
        /// Codigo_str and Codigo_int are separate properties, and nothing here keeps them in step,
        /// so each one must be set on its own.
        /// </summary>
        public string Codigo_str { get; set; }
        public int Codigo_int { get; set; }
        public int Empresa { get; set; }
        public string DescEmpresa { get; set; }
        public string Descricao { get; set; }
        public int Produto { get; set; }
        public int Contrato { get; set; }
        public string ItemIns { get; set; }
        public string Servico { get; set; }
    }
}
