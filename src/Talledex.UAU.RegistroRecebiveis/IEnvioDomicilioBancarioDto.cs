/*
 * Defines the bank domicile payload for a company account: CNPJ and name, bank, branch and account
 * with separate check digits, collection agreement, cedente code, and integer collection pattern
 * and company ids.
 */
namespace Talledex.UAU.RegistroRecebiveis
{
    public interface IEnvioDomicilioBancarioDto
    {
        string tipoOperacao { get; set; }
        string cnpj { get; set; }
        string razaoSocial { get; set; }
        string referenciaExterna { get; set; }
        string banco { get; set; }
        string agencia { get; set; }
        string dvAgencia { get; set; }
        string conta { get; set; }
        string dvConta { get; set; }
        string convenioCobranca { get; set; }
        string codigoCedente { get; set; }
        string justificativa { get; set; }
        int idPadraoCobranca { get; set; }
        int idEmpresa { get; set; }
    }




}
