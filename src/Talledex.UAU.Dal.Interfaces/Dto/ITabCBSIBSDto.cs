/*
 * Holds a dated rate row with number, start date, decimal rate, registration data, UF code and
 * names, an optional city and a byte type.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ITabCBSIBSDto
    {       
        int Num { get; set; }
      
        DateTime DataInicio { get; set; }
        
        decimal Aliquota { get; set; }
       
        DateTime DataCad { get; set; }
     
        string UsrCad { get; set; }
      
        string CodNacaoUF { get; set; }
   
        string DescUF { get; set; }
       
        string NomeUF { get; set; }
    
        /// <summary>
        /// NumCid is nullable, so a row may apply to a UF with no city, while Tipo is a byte.
        /// </summary>
        int? NumCid { get; set; }
    
        string DescCidade { get; set; }
     
        byte Tipo { get; set; }
    }
}
