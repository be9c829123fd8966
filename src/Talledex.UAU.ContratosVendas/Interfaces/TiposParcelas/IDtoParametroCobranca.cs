/*
 * Contract for the rows that IParametroCobranca.ConsultarParametroCobranca returns: a company and
 * an Obra with their descriptions, a bank, agency and account, a description, the NumeroPadrao and
 * the Carteira.
 */
namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IDtoParametroCobranca
    {
        int EmpresaBD { get; set; }
        string DescricaoEmpresa { get; set; }
        string Obra { get; set; }
        string DescricaoObra { get; set; }
        int Banco { get; set; }
        string NumeroAgencia { get; set; }
        string Conta { get; set; }
        string Descricao { get; set; }
        int NumeroPadrao { get; set; }
        string Carteira { get; set; }
    }
}
