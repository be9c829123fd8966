/*
 * Declares one boleto installment keyed by company, SeuNumero, bank, sale, work and installment
 * numbers, with double amounts and four byte settings; it does not extend IDataBase.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelasBoleto
    {
        short Empresa { get; set; }
        long SeuNumero { get; set; }
        short Banco { get; set; }
        int Venda { get; set; }
        int NumeroParcela { get; set; }
        string Obra { get; set; }
        string TipoParcela { get; set; }
        int NumeroParcelaGeral { get; set; }
        byte Agrupado { get; set; }
        double Valor { get; set; }
        byte ComResiduo { get; set; }
        double ValorResiduo { get; set; }
        byte Antecipado { get; set; }
        byte StatusCarteira { get; set; }
        double ValorDesconto { get; set; }
        double ValorDescontoCondicional { get; set; }
        /// <summary>
        /// DataLimiteDescontoCondicional is a string rather than a DateTime, so the type does not
        /// check its format.
        /// </summary>
        string DataLimiteDescontoCondicional { get; set; }
    }
}
