/*
 * Declares keys for company, work, sale, NumVhist, installment numbers and type, plus SeuNum,
 * Banco, ClienteVen and NumBol; SeuNum is int here while IParcelasBoleto's SeuNumero is long.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelasBoletoRenegociacaoParcelas
    {
        short Empresa { get; set; }
        string Obra { get; set; }
        int NumVend { get; set; }
        int NumVhist { get; set; }
        int NumParcGer { get; set; }
        int NumParc { get; set; }
        string Tipo { get; set; }
        int SeuNum { get; set; }
        int Banco { get; set; }
        int ClienteVen { get; set; }
        int NumBol { get; set; }
    }
}
