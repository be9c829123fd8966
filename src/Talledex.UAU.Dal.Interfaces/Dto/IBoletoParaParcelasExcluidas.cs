/*
 * Declares six read-write values; SeuNum is long, Empresa is short and the other numbers are int.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IBoletoParaParcelasExcluidas
    {
        short Empresa { get; set; }
        string Obra { get; set; }
        long SeuNum { get; set; }
        int Banco { get; set; }
        int ClienteVen { get; set; }
        int NumBol { get; set; }
    }
}
