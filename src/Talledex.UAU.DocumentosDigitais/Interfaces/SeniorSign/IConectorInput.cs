using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos;
using System;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign
{
    /// <summary>
    /// 
    /// </summary>
    public interface IConectorInput
    {
        /// <summary>
        /// 
        /// </summary>
        String Id { get; set; }

        /// <summary>
        /// 
        /// </summary>
        String InputParameter { get; set; }

        /// <summary>
        /// 
        /// </summary>
        String InputValue { get; set; }

        /// <summary>
        /// 
        /// </summary>
        String InputType { get; set; }

        /// <summary>
        /// 
        /// </summary>
        String InputName { get; set; }
    }
}
