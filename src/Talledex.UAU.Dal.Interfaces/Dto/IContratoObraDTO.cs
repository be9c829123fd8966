/*
 * Declares a flat row of short, string, int, double and byte members, pairing CodContratado with
 * Contratado and CodContrato with ObjetoCTR.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IContratoObraDTO
    {
        short Empresa { get; set; }
        string Obra { get; set; }
        int CodContratado { get; set; }
        string Contratado { get; set; }
        int CodContrato { get; set; }
        string ObjetoCTR { get; set; }
        string TipoContrato { get; set; }
        double TotalContrato { get; set; }
        /// <summary>
        /// The limit, total and balance amounts are separate doubles, and nothing here keeps
        /// SaldoFatDireto consistent with the others.
        /// </summary>
        double ValorLimiteFatDireto { get; set; }
        double PercentualLimiteFatDireto { get; set; }
        double TotalFatDireto { get; set; }
        double SaldoFatDireto { get; set; }
        /// <summary>
        /// Two byte counts sit next to the two Tipo* byte settings that follow them.
        /// </summary>
        byte QtdCasaDecQtd { get; set; }
        byte QtdCasaDecPreco { get; set; }
        byte TipoValorLimiteAdiantCont { get; set; }
        byte TipoVinculoContrato { get; set; }
    }
}
