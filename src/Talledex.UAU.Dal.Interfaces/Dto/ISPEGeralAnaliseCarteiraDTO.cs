/*
 * Holds, on IDataBase, a company's CGC, name, trade name, IE, CEP, address, city and UF, all as
 * strings.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ISPEGeralAnaliseCarteiraDTO : IDataBase
    {
        public string CGC_emp { get; set; }        
        public string Desc_emp { get; set; }
        public string NomeFantasia_emp { get; set; }
        public string IE_emp { get; set; }
        public string CEP_emp { get; set; }
        public string Endereco_emp { get; set; }
        public string Cidade_emp { get; set; }        
        public string UF_emp { get; set; }
       
    }
}
