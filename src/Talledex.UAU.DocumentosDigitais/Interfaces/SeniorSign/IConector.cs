using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign
{
    /// <summary>
    /// Modelo Conector de Processo
    /// </summary>
    public interface IConector
    {
        /// <summary>
        /// 
        /// </summary>
        String Id { get; set; }

        /// <summary>
        /// 
        /// </summary>
        String Name { get; set; }

        /// <summary>
        /// 
        /// </summary>
        String Title { get; set; }

        /// <summary>
        /// 
        /// </summary>
        String Description { get; set; }

        /// <summary>
        /// 
        /// </summary>
        List<ConectorInput> Inputs { get; set; }
    }
}
