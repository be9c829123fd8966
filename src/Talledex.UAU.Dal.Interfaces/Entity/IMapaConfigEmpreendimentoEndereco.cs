/*
 * Plain contract with no table or key attributes; both identifiers are long, the three other Num
 * properties int, and NumeroEnd_mcee a string that can hold non-digits.
 */
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IMapaConfigEmpreendimentoEndereco
    {
        long Num_mcee { get; set; }
        long NumConfigEmp_mcee { get; set; }
        int NumLogradouro_mcee { get; set; }
        int NumBairro_mcee { get; set; }
        int NumCidade_mcee { get; set; }
        string NumeroEnd_mcee { get; set; }
        string Complemento_mcee { get; set; }
    }
}
