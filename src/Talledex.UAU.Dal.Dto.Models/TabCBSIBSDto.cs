using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers;
using System;
using System.Data.SqlClient;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// CBS/IBS tax rate in effect from DataInicio. UF and city fields identify the scope, and
    /// NumCid is null when no city applies.
    /// </summary>
    public class TabCBSIBSDto : ITabCBSIBSDto
    {
        /// <summary>
        /// Identificador da tabela
        /// </summary>
        public int Num { get; set; }

        /// <summary>
        /// Data de início
        /// </summary>
        public DateTime DataInicio { get; set; }

        /// <summary>
        /// Aliquota do IVA_Titulo
        /// </summary>
        public decimal Aliquota { get; set; }

        /// <summary>
        /// Data do cadastro
        /// </summary>
        public DateTime DataCad { get; set; }

        /// <summary>
        /// Usuário cadastro
        /// </summary>
        public string UsrCad { get; set; }

        /// <summary>
        /// Código UF
        /// </summary>
        public string CodNacaoUF { get; set; }

        /// <summary>
        /// Desc UF
        /// </summary>
        public string DescUF { get; set; }
        
        /// <summary>
        /// Nome UF
        /// </summary>
        public string NomeUF { get; set; }
        
        /// <summary>
        /// Num do cidade
        /// </summary>
        public int? NumCid { get; set; }

        /// <summary>
        /// Desc do Cidade
        /// </summary>
        public string DescCidade { get; set; }

        /// <summary>
        /// Tipo (1- CBS, 2 - IBS, 3 - IBS Municipal)
        /// </summary>
        public byte Tipo { get; set; }
    }
}
