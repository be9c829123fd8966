/*
 * Declares five members. tipoChavePix is int, and chavePixPadrao and ativoInativo are bytes, not
 * bools.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IChavePixPessoasDto
    {
        string cpfCnpj { get; set; }
        string chavePix { get; set; }
        int tipoChavePix { get; set; }
        byte chavePixPadrao { get; set; }
        byte ativoInativo { get; set; }
    }
}
