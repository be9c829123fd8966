/*
 * Carries the Table attribute naming DomicilioBancario and extends IDataBase, holding an operation
 * type, CNPJ, company name and external reference. It also holds bank, agency and account data
 * with check digits, cobranca codes and a justification.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("DomicilioBancario")]
    public interface IDomicilioBancarioDto : IDataBase
    {
        string TipoOperacao { get; set; }
        string Cnpj { get; set; }
        string RazaoSocial { get; set; }
        string ReferenciaExterna { get; set; }
        string Banco { get; set; }
        string Agencia { get; set; }
        /// <summary>
        /// Agency and account check digits are separate strings, so leading zeros and letters are
        /// kept.
        /// </summary>
        string DvAgencia { get; set; }
        string Conta { get; set; }
        string DvConta { get; set; }
        string ConvenioCobranca { get; set; }
        string CodigoCedente { get; set; }
        string Justificativa { get; set; }
        /// <summary>
        /// The four Pcb fields share a suffix and together describe one cobranca setup alongside
        /// IdPadraoCobranca.
        /// </summary>
        int NumPcb { get; set; }
        int EmpresaPcb { get; set; }
        string DescrPcb { get; set; }
        string CarteiraPcb { get; set; }
        /// <summary>
        /// idSpe is a string while IdPadraoCobranca and IdEmpresa are int.
        /// </summary>
        string idSpe { get; set; }
        int IdPadraoCobranca { get; set; }
        int IdEmpresa { get; set; }


    }
}
